' Defines two strongly typed DataTable classes nested in the dsInvRepackaging DataSet. The first
' has eleven typed columns headed by strRepackDocID, and the second has four column fields that
' pair strRepackDocID and intLineNo with strProjNumber and lngID. InitClass creates each table's
' private column fields, and InitVars binds them again by name after cloning or deserializing; the
' typed accessors and Add methods depend on those fields matching the Columns collection. Row
' adds, changes and deletes go through the base DataTable, whose protected On* hooks are
' overridden to raise typed events carrying the cast row. GetTypedTableSchema supplies an XML
' schema type and registers the DataSet's schema into a shared schema set unless its byte
' comparison finds an equal one already there.
Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvRepackaging
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvRepackDocDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvRepackDocRow)
        
        ''' <summary>
        ''' Raised by OnRowDeleted after the base table has finished the deletion, with the row cast
        ''' to the typed row class.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRepackDocRowDeleted As tblInvRepackDocRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row built elsewhere, normally from NewtblInvRepackDocRow; Rows.Add rejects a row
        ''' that belongs to another table or is already in this one, and it fires the Changing and
        ''' Changed hooks below.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblInvRepackDocRow(ByVal row As tblInvRepackDocRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and appends a row in one call; the parameters must stay in the same order as the
        ''' columns created in InitClass, because they are assigned by position through ItemArray.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblInvRepackDocRow( _
                    ByVal strRepackDocID As String,  _
                    ByVal intRepackDocID As Long,  _
                    ByVal lngInvTrackID As Long,  _
                    ByVal lngJourID As Long,  _
                    ByVal dteSystemDate As Date,  _
                    ByVal dteJournalDate As Date,  _
                    ByVal strUserName As String,  _
                    ByVal strComment As String,  _
                    ByVal decTotalWeightOriginal As Decimal,  _
                    ByVal decTotalWeightRepackaged As Decimal,  _
                    ByVal intDept As Long) As tblInvRepackDocRow
            Dim rowtblInvRepackDocRow As tblInvRepackDocRow = CType(Me.NewRow,tblInvRepackDocRow)
            ' Assignment is by position: element 0 goes to strRepackDocID, element 8 to
            ' decTotalWeightOriginal and element 10 to intDept. A value the column cannot accept
            ' throws here, before the row is added.
            Dim columnValuesArray() As Object = New Object() {strRepackDocID, intRepackDocID, lngInvTrackID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strComment, decTotalWeightOriginal, decTotalWeightRepackaged, intDept}
            ' ItemArray is set on a detached row, so nothing is visible in the table until
            ' Rows.Add.
            rowtblInvRepackDocRow.ItemArray = columnValuesArray
            ' Adding attaches the row and raises RowChanging and RowChanged with action Add, which
            ' reach the typed events through the overrides below.
            Me.Rows.Add(rowtblInvRepackDocRow)
            Return rowtblInvRepackDocRow
        End Function
        
        ''' <summary>
        ''' Clone copies structure, not rows. The base Clone builds the copy through CreateInstance,
        ''' so the cast to this class succeeds. InitVars then points the column fields at the
        ''' clone's own columns, so the typed fields match what the clone actually holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvRepackDocDataTable = CType(MyBase.Clone,tblInvRepackDocDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Called by the base Clone to get an instance of this typed class instead of a plain
        ''' DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvRepackDocDataTable()
        End Function
        
        ''' <summary>
        ''' Looks up each column by name. The DataColumnCollection indexer returns Nothing for an
        ''' unknown name, so a renamed or missing column leaves its field Nothing rather than
        ''' failing here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrRepackDocID = MyBase.Columns("strRepackDocID")
            Me.columnintRepackDocID = MyBase.Columns("intRepackDocID")
            Me.columnlngInvTrackID = MyBase.Columns("lngInvTrackID")
            Me.columnlngJourID = MyBase.Columns("lngJourID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnstrComment = MyBase.Columns("strComment")
            Me.columndecTotalWeightOriginal = MyBase.Columns("decTotalWeightOriginal")
            Me.columndecTotalWeightRepackaged = MyBase.Columns("decTotalWeightRepackaged")
            Me.columnintDept = MyBase.Columns("intDept")
        End Sub
        
        ''' <summary>
        ''' Creates the eleven columns in the order that the positional Add overload relies on;
        ''' MappingType.Element makes each column serialize as a child element in XML output.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' No default value is supplied, so every column starts as DBNull in a new row.
            Me.columnstrRepackDocID = New Global.System.Data.DataColumn("strRepackDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrRepackDocID)
            ' The Long columns hold 64-bit values, matching the Long parameters of the positional
            ' Add overload.
            Me.columnintRepackDocID = New Global.System.Data.DataColumn("intRepackDocID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintRepackDocID)
            Me.columnlngInvTrackID = New Global.System.Data.DataColumn("lngInvTrackID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngInvTrackID)
            Me.columnlngJourID = New Global.System.Data.DataColumn("lngJourID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngJourID)
            Me.columndteSystemDate = New Global.System.Data.DataColumn("dteSystemDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteSystemDate)
            Me.columndteJournalDate = New Global.System.Data.DataColumn("dteJournalDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteJournalDate)
            Me.columnstrUserName = New Global.System.Data.DataColumn("strUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUserName)
            Me.columnstrComment = New Global.System.Data.DataColumn("strComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrComment)
            Me.columndecTotalWeightOriginal = New Global.System.Data.DataColumn("decTotalWeightOriginal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalWeightOriginal)
            Me.columndecTotalWeightRepackaged = New Global.System.Data.DataColumn("decTotalWeightRepackaged", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalWeightRepackaged)
            Me.columnintDept = New Global.System.Data.DataColumn("intDept", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDept)
            ' Captions only change the display label shown by data-bound controls. InitVars
            ' lookups and ItemArray order go by ColumnName and position, so these captions do not
            ' affect which value lands in which column.
            Me.columnintRepackDocID.Caption = "intLineNo"
            Me.columnlngInvTrackID.Caption = "bitOriginalItem"
            Me.columnlngJourID.Caption = "strPartNumber"
            Me.columndteSystemDate.Caption = "decQty"
            Me.columndteJournalDate.Caption = "decWeight"
            Me.columnstrUserName.Caption = "decTotalWeight"
            Me.columnstrComment.Caption = "strLocName"
        End Sub
        
        ''' <summary>
        ''' Returns a detached row with this table's schema; it is not in Rows until it is passed to
        ''' AddtblInvRepackDocRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblInvRepackDocRow() As tblInvRepackDocRow
            Return CType(Me.NewRow,tblInvRepackDocRow)
        End Function
        
        ''' <summary>
        ''' Called by the base NewRow so every row this table creates is the typed row class; the
        ''' casts in NewtblInvRepackDocRow and in the event hooks depend on this.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvRepackDocRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base table which row type to use when it needs arrays of rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvRepackDocRow)
        End Function
        
        ''' <summary>
        ''' Base handling runs first. The typed event fires only when at least one handler is
        ''' attached, checked through the event's backing delegate field, so no event-args object is
        ''' allocated when nobody listens.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblInvRepackDocRowChangedEvent) Is Nothing) Then
                RaiseEvent tblInvRepackDocRowChanged(Me, New tblInvRepackDocRowChangeEvent(CType(e.Row,tblInvRepackDocRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Follows the same pattern as OnRowChanged but runs before the change is committed; an
        ''' exception thrown by a handler propagates out of the operation that caused it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblInvRepackDocRowChangingEvent) Is Nothing) Then
                RaiseEvent tblInvRepackDocRowChanging(Me, New tblInvRepackDocRowChangeEvent(CType(e.Row,tblInvRepackDocRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Fires after a row has been deleted; the cast to the typed class holds because
        ''' NewRowFromBuilder makes every row of this table that type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblInvRepackDocRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblInvRepackDocRowDeleted(Me, New tblInvRepackDocRowChangeEvent(CType(e.Row,tblInvRepackDocRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Fires before deletion; as with the changing hook, an exception from a handler propagates
        ''' out of the Delete or Remove call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblInvRepackDocRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblInvRepackDocRowDeleting(Me, New tblInvRepackDocRowChangeEvent(CType(e.Row,tblInvRepackDocRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove detaches the row outright instead of marking it Deleted, so no deleted-state
        ''' row is left for a later adapter update. Use the row's Delete method when the removal
        ''' must reach the database.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblInvRepackDocRow(ByVal row As tblInvRepackDocRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Produces the XML schema type used when this table is serialized on its own. The type is
        ''' a sequence that accepts any XML Schema content followed by a diffgram element, plus
        ''' fixed attributes naming the DataSet namespace and the table class. As a side effect it
        ''' adds the whole DataSet schema to xs unless the comparison below finds a matching copy
        ''' already there.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh DataSet is created only to read its Namespace and its serializable schema.
            Dim ds As dsInvRepackaging = New dsInvRepackaging()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs 0 and MaxOccurs Decimal.MaxValue let the schema section appear zero or
            ' more times with no upper bound.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            ' Lax processing validates content only where a schema for it is known and skips the
            ' rest.
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' The diffgram element must appear at least once; MaxOccurs keeps its default of one.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' The fixed value ties the type to this DataSet's namespace, so a reader can find the
            ' matching schema in xs.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblInvRepackDocDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Only schemas already registered under the same target namespace are candidates for a
            ' duplicate; if there are none, control falls straight to the add below.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The DataSet schema is written once to s1. Each candidate is rewritten into
                    ' s2 on every pass, with SetLength(0) clearing the previous candidate first.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Lengths are compared first, so bytes are read only for candidates that
                        ' could match. For example, a 500-byte s1 against a 480-byte candidate is
                        ' skipped at once.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads both streams in step until s1 is exhausted or two bytes
                            ' differ. If the tenth bytes differ, the loop stops with s1.Position
                            ' at 10, short of the length, so the next candidate is tried.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match, so the type is returned
                            ' without adding dsSchema a second time.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both streams are closed whether the method returns early or an exception
                    ' escapes.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when no candidate matched or the namespace had none; the schema set now
            ' holds the DataSet schema for later calls to find.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblInvRepackDocDTPrjDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvRepackDocDTPrjRow)
        
        ''' <summary>
        ''' InitClass runs between BeginInit and EndInit, so the table is in initialization mode
        ''' while its columns are built.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInvRepackDocDTPrj"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from an existing table. CaseSensitive, Locale and Namespace
        ''' are copied only when they differ from that table's DataSet, so settings that matched the
        ''' DataSet are left to come from whichever DataSet this table later joins. The table must
        ''' belong to a DataSet, because table.DataSet is read without a check. No columns are
        ''' copied here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture name strings, so two CultureInfo objects for
            ' the same culture count as equal.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Deserialization path: the base constructor restores the columns from info, and InitVars
        ''' then binds the column fields to them by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' The column accessors return the fields set by InitVars, so they reflect the table's
        ''' current columns only after InitVars has run on this instance.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strRepackDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrRepackDocID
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
        Public ReadOnly Property strProjNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProjNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngID
            End Get
        End Property
        
        ''' <summary>
        ''' Hidden from designers by Browsable(False). The value equals Rows.Count, which includes
        ''' rows marked Deleted but not yet accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the row at the given index; an index outside 0 to Count minus 1 throws from the
        ''' Rows collection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvRepackDocDTPrjRow
            Get
                Return CType(Me.Rows(index),tblInvRepackDocDTPrjRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterpart of RowChanging for this table's rows; the three events below mirror
        ''' RowChanged, RowDeleting and RowDeleted the same way.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRepackDocDTPrjRowChanging As tblInvRepackDocDTPrjRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRepackDocDTPrjRowChanged As tblInvRepackDocDTPrjRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRepackDocDTPrjRowDeleting As tblInvRepackDocDTPrjRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRepackDocDTPrjRowDeleted As tblInvRepackDocDTPrjRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblInvRepackDocDTPrjRow(ByVal row As tblInvRepackDocDTPrjRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Works like the first table's positional overload: values go to strRepackDocID,
        ''' intLineNo, strProjNumber and lngID in that order through ItemArray, so the parameter
        ''' order must match the order of the table's columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblInvRepackDocDTPrjRow(ByVal strRepackDocID As String, ByVal intLineNo As ULong, ByVal strProjNumber As String, ByVal lngID As ULong) As tblInvRepackDocDTPrjRow
            Dim rowtblInvRepackDocDTPrjRow As tblInvRepackDocDTPrjRow = CType(Me.NewRow,tblInvRepackDocDTPrjRow)
            Dim columnValuesArray() As Object = New Object() {strRepackDocID, intLineNo, strProjNumber, lngID}
            rowtblInvRepackDocDTPrjRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblInvRepackDocDTPrjRow)
            Return rowtblInvRepackDocDTPrjRow
        End Function
        
        ''' <summary>
        ''' Uses the same clone pattern as the first table: the base copy comes from CreateInstance,
        ''' then InitVars rebinds the four column fields to the copy's columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvRepackDocDTPrjDataTable = CType(MyBase.Clone,tblInvRepackDocDTPrjDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvRepackDocDTPrjDataTable()
        End Function
        
        ''' <summary>
        ''' Rebinds the four column fields by name; a missing name leaves its field Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrRepackDocID = MyBase.Columns("strRepackDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrProjNumber = MyBase.Columns("strProjNumber")
            Me.columnlngID = MyBase.Columns("lngID")
        End Sub
        
    End Class
    
End Class
End Namespace
