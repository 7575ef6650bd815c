' Part of a typed DataSet with two strongly typed tables: one holds a company logo image with a
' required display flag, the other holds per-line bin quantities keyed by a document id and line
' number. Each table caches its DataColumn objects in fields, and InitVars re-binds those fields
' by name after cloning or deserialization. Typed rows come from NewRow, which the base class
' routes through NewRowFromBuilder. Base row notifications are forwarded as typed events only when
' a handler is attached. GetTypedTableSchema gives XML serialization a schema, adding the dataset
' schema to the caller's set unless an identical one is already there.
Option Strict Off
Option Explicit On


Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsGRVDoc
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblCompanyDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCompanyRow)
        
        ''' <summary>
        ''' Cached logo column, assigned by InitClass and re-bound by InitVars, so typed accessors
        ''' need no lookup by name.
        ''' </summary>
        Private columnimgLogo As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Cached flag column; InitClass makes it reject DBNull, so every row added to this table
        ''' must carry a Boolean here.
        ''' </summary>
        Private columnbitDisplayLogo As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Raised from OnRowChanged after the base notification, and only when at least one handler
        ''' is attached.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCompanyRowChanged As tblCompanyRowChangeEventHandler
        
        ''' <summary>
        ''' Raised from OnRowDeleting before the row is marked deleted, so handlers can still read
        ''' its current values.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCompanyRowDeleting As tblCompanyRowChangeEventHandler
        
        ''' <summary>
        ''' Raised from OnRowDeleted after the row is in Deleted state, so reading its current
        ''' values throws.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCompanyRowDeleted As tblCompanyRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblCompanyRow(ByVal row As tblCompanyRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblCompanyRow(ByVal imgLogo() As Byte, ByVal bitDisplayLogo As Boolean) As tblCompanyRow
            Dim rowtblCompanyRow As tblCompanyRow = CType(Me.NewRow,tblCompanyRow)
            ' Values must follow the column order set in InitClass, logo bytes first and then the
            ' flag; swapping them would put each value in the wrong column.
            Dim columnValuesArray() As Object = New Object() {imgLogo, bitDisplayLogo}
            ' Setting ItemArray fills every column in one step, converting each value to its
            ' column's type.
            rowtblCompanyRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblCompanyRow)
            Return rowtblCompanyRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone copies the structure without rows and builds the copy through
            ' CreateInstance, so this cast holds; InitVars then points the cached fields at the
            ' copy's own columns.
            Dim cln As tblCompanyDataTable = CType(MyBase.Clone,tblCompanyDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Called by the base class whenever it needs an empty table of this exact type, which
            ' keeps the cast in Clone valid.
            Return New tblCompanyDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            ' Lookup by column name returns Nothing for a missing name instead of throwing, so a
            ' renamed column leaves its field Nothing.
            Me.columnimgLogo = MyBase.Columns("imgLogo")
            Me.columnbitDisplayLogo = MyBase.Columns("bitDisplayLogo")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' The order in which columns are added here fixes the ItemArray order used by
            ' AddtblCompanyRow.
            Me.columnimgLogo = New Global.System.Data.DataColumn("imgLogo", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimgLogo)
            Me.columnbitDisplayLogo = New Global.System.Data.DataColumn("bitDisplayLogo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitDisplayLogo)
            ' Adding a row whose flag is still DBNull fails with a constraint error.
            Me.columnbitDisplayLogo.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblCompanyRow() As tblCompanyRow
            ' The row is detached until passed to AddtblCompanyRow; the cast works because NewRow
            ' goes through NewRowFromBuilder.
            Return CType(Me.NewRow,tblCompanyRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base class calls this for every new row, which is how all rows in this table
            ' become tblCompanyRow instances.
            Return New tblCompanyRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Tells the base class which row type to use when it creates row arrays for this
            ' table.
            Return GetType(tblCompanyRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base call runs first, so untyped RowChanged handlers see the change before the
            ' typed event fires.
            MyBase.OnRowChanged(e)
            ' Checking the event's backing field skips building the typed event arguments when
            ' nobody listens.
            If (Not (Me.tblCompanyRowChangedEvent) Is Nothing) Then
                RaiseEvent tblCompanyRowChanged(Me, New tblCompanyRowChangeEvent(CType(e.Row,tblCompanyRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblCompanyRowChangingEvent) Is Nothing) Then
                RaiseEvent tblCompanyRowChanging(Me, New tblCompanyRowChangeEvent(CType(e.Row,tblCompanyRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblCompanyRowDeletedEvent) Is Nothing) Then
                ' e.Row is already deleted here; handlers may use its key or its original version
                ' only.
                RaiseEvent tblCompanyRowDeleted(Me, New tblCompanyRowChangeEvent(CType(e.Row,tblCompanyRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblCompanyRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblCompanyRowDeleting(Me, New tblCompanyRowChangeEvent(CType(e.Row,tblCompanyRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblCompanyRow(ByVal row As tblCompanyRow)
            ' Remove takes the row out entirely rather than marking it Deleted, so no deletion
            ' stays recorded for a later save.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' The table's XML type is a sequence of an optional inline schema followed by a
            ' required diffgram element, which is the shape DataSet XML serialization writes.
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsGRVDoc = New dsGRVDoc()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' Zero to unbounded schema elements are allowed, and Lax processing validates them
            ' only where a definition is found.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' The diffgram element must appear; MaxOccurs keeps its default of one.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' The fixed attributes let a reader match this type to the dataset namespace and to
            ' this table class.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblCompanyDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Only when the set already holds schemas for the dataset's namespace does the code
            ' look for an identical one before adding its own.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' Both schemas are compared as serialized bytes, since XmlSchema has no value
                    ' equality.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' s2 is emptied and reused for each candidate schema in that namespace.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Unequal lengths rule a candidate out without reading a byte.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads both streams in step until a byte differs or s1 ends. Example:
                            ' for two 500-byte schemas that first differ at byte 37, ReadByte has
                            ' already advanced, so Position stops at 38, not 500.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Position equal to Length means every byte matched, so the existing
                            ' schema is reused and the set is left unchanged.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block also runs on the early Return, so both streams are closed
                    ' on every path.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no candidate matched byte for byte.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblOrderDocPGDTBinDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocPGDTBinRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            ' BeginInit and EndInit wrap column creation so work the base class defers during
            ' initialization runs once, at EndInit.
            MyBase.New
            Me.TableName = "tblOrderDocPGDTBin"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when they differ from the
            ' dataset's, so matching values stay unset and keep following whichever dataset this
            ' table joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name, not by object identity.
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
            ' The base constructor restores columns and rows from the serialized data; InitVars
            ' then re-binds the cached fields to them.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strOrdPGDocIDColumn() As Global.System.Data.DataColumn
            Get
                ' Returns the field set by InitVars, for use in filters, expressions or binding
                ' without naming the column as text.
                Return Me.columnstrOrdPGDocID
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
        Public ReadOnly Property lngBinIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngBinId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBinCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBinCode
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows marked Deleted until their changes are accepted, so
                ' this can exceed the number of live rows.
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblOrderDocPGDTBinRow
            Get
                ' An index outside 0 to Count minus one throws; the row returned may be in Deleted
                ' state.
                Return CType(Me.Rows(index),tblOrderDocPGDTBinRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblOrderDocPGDTBinRow(ByVal row As tblOrderDocPGDTBinRow)
            ' Rows.Add checks constraints and throws if the row already belongs to a table.
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblOrderDocPGDTBinRow(ByVal strOrdPGDocID As String, ByVal intLineNo As Integer, ByVal lngBinId As Integer, ByVal strBinCode As String, ByVal decQty As Decimal) As tblOrderDocPGDTBinRow
            Dim rowtblOrderDocPGDTBinRow As tblOrderDocPGDTBinRow = CType(Me.NewRow,tblOrderDocPGDTBinRow)
            Dim columnValuesArray() As Object = New Object() {strOrdPGDocID, intLineNo, lngBinId, strBinCode, decQty}
            rowtblOrderDocPGDTBinRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOrderDocPGDTBinRow)
            Return rowtblOrderDocPGDTBinRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The copy has this table's columns but no rows; InitVars is needed so the copy's
            ' column properties refer to its own columns.
            Dim cln As tblOrderDocPGDTBinDataTable = CType(MyBase.Clone,tblOrderDocPGDTBinDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Lets the base class make an empty table of this type during Clone, so the cast there
            ' succeeds.
            Return New tblOrderDocPGDTBinDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            ' All five fields are re-read by name; any that fail to match stay Nothing, and so do
            ' their column properties.
            Me.columnstrOrdPGDocID = MyBase.Columns("strOrdPGDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnlngBinId = MyBase.Columns("lngBinId")
            Me.columnstrBinCode = MyBase.Columns("strBinCode")
            Me.columndecQty = MyBase.Columns("decQty")
        End Sub
        
    End Class
    
End Class
End Namespace
