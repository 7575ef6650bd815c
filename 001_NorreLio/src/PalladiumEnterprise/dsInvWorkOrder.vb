' Gives rows of tblInvWorkOrder and tblProductionSchedule typed access, so callers read and write
' columns as Date, String, Boolean or Decimal instead of Object. Every property goes through the
' DataRow indexer, using a column object taken from the row's typed table reference. Getters
' convert the stored value and turn a failed conversion into a StrongTypingException that names
' the column and the table. Nullable columns pair an Is...Null test with a Set...Null writer that
' stores DBNull. Callers must run the test before reading, because a DBNull cell makes the getter
' throw. Writes act on the in-memory row, updating its RowState and raising the table's
' column-change events.
Namespace NorreLio.PalladiumEnterprise
Partial Class dsInvWorkOrder
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvWorkOrderRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Journal date of a work order row, read and written through the DataRow indexer with the
        ''' column object held by tabletblInvWorkOrder. Date has no value meaning "none", so an
        ''' absent date shows up only through the exception path or through IsdteJournalDateNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteJournalDate() As Date
            Get
                ' Only the conversion sits inside the Try, so the Catch reacts only to an
                ' InvalidCastException raised while turning the cell into a Date, as happens when
                ' the cell holds DBNull.
                Try 
                    ' The indexer reads the row's default version. For a row whose RowState is
                    ' Deleted it throws DeletedRowInaccessibleException before the cast, and that
                    ' exception passes through this Catch untouched.
                    Return CType(Me(Me.tabletblInvWorkOrder.dteJournalDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    ' The two literal pieces join into one message ending in "is DBNull.", and the
                    ' original cast failure is kept as InnerException.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteJournalDate' in table 'tblInvWorkOrder' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                ' The indexer checks the value against the column's data type and raises
                ' ColumnChanging and ColumnChanged. Outside a BeginEdit block, an attached
                ' Unchanged row becomes Modified at once.
                Me(Me.tabletblInvWorkOrder.dteJournalDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Start date of the work order. Callers that need to show a blank date must test
        ''' IsdteStartDateNull first, since this getter either returns a real Date or throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteStartDate() As Date
            Get
                Try 
                    ' Date is a value type, so the getter cannot hand back Nothing for a missing
                    ' cell; the conversion failure is the only signal it has.
                    Return CType(Me(Me.tabletblInvWorkOrder.dteStartDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteStartDate' in table 'tblInvWorkOrder' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                ' Assigning a Date always stores a real value; returning the cell to DBNull needs
                ' SetdteStartDateNull.
                Me(Me.tabletblInvWorkOrder.dteStartDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Due date of the work order. This accessor stores whatever Date it is given and makes no
        ''' comparison with dteStartDate, so any ordering between the two is left to callers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteDueDate() As Date
            Get
                Try 
                    ' Traced case: after SetdteDueDateNull, IsdteDueDateNull returns True and this
                    ' cast fails, so reading dteDueDate raises StrongTypingException instead of
                    ' returning a default date.
                    Return CType(Me(Me.tabletblInvWorkOrder.dteDueDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteDueDate' in table 'tblInvWorkOrder' is DBNull.", e)
                End Try
            End Get
            Set
                ' Inside BeginEdit the new value is only proposed. CancelEdit discards it and
                ' EndEdit commits it, and a read made before either one returns the proposed
                ' value.
                Me(Me.tabletblInvWorkOrder.dteDueDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' User name on the work order. As with the date columns, a DBNull cell throws here instead
        ''' of yielding Nothing, so DBNull and an empty string remain distinct states for callers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUserName() As String
            Get
                Try 
                    ' A stored String comes back exactly as held in the cell; no trimming or case
                    ' change is applied on the way out.
                    Return CType(Me(Me.tabletblInvWorkOrder.strUserNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strUserName' in table 'tblInvWorkOrder' is DBNull.", e)
                End Try
            End Get
            Set
                ' If the column has a MaxLength, the indexer enforces it and rejects a longer
                ' string with an ArgumentException before anything is stored.
                Me(Me.tabletblInvWorkOrder.strUserNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free-text reference for the work order, read under the same DBNull rule; check
        ''' IsstrReferenceNull before reading when the reference is optional.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strReference() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvWorkOrder.strReferenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strReference' in table 'tblInvWorkOrder' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvWorkOrder.strReferenceColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Notes text. When the cell is DBNull this getter throws, so IsstrNotesNull, not a length
        ''' check, is the way to detect absent notes.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strNotes() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvWorkOrder.strNotesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strNotes' in table 'tblInvWorkOrder' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvWorkOrder.strNotesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Cleared flag as Boolean. The column can also hold DBNull, which makes it three-state
        ''' (True, False or unset), and unset is reported only by IsbitClearedNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitCleared() As Boolean
            Get
                Try 
                    ' Converting DBNull to Boolean fails rather than yielding False, so an unset
                    ' flag is never silently read as not cleared.
                    Return CType(Me(Me.tabletblInvWorkOrder.bitClearedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitCleared' in table 'tblInvWorkOrder' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing True or False replaces an unset flag; SetbitClearedNull is the way back
                ' to unset.
                Me(Me.tabletblInvWorkOrder.bitClearedColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses DataRow.IsNull with the column object, which reports DBNull without any conversion
        ''' and so never raises the StrongTypingException that the typed getters use.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvWODocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblInvWorkOrder.strInvWODocIDColumn)
        End Function
        
        ''' <summary>
        ''' Stores DBNull in strInvWODocID, replacing whatever identifier the row held.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvWODocIDNull()
            ' Convert.DBNull is the DBNull.Value singleton. Writing it goes through the same
            ' indexer as the property setters, so it raises the same column events and can be
            ' rejected with NoNullAllowedException if the column disallows nulls.
            Me(Me.tabletblInvWorkOrder.strInvWODocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Reports whether the system date stamp is DBNull, again without converting the cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteSystemDateNull() As Boolean
            Return Me.IsNull(Me.tabletblInvWorkOrder.dteSystemDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteSystemDateNull()
            ' Clears the system date stamp to DBNull; a later IsdteSystemDateNull call on the same
            ' row returns True.
            Me(Me.tabletblInvWorkOrder.dteSystemDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteJournalDateNull() As Boolean
            ' Pairs with the dteJournalDate getter: False here means that getter will return a
            ' Date rather than throw.
            Return Me.IsNull(Me.tabletblInvWorkOrder.dteJournalDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteJournalDateNull()
            ' Example: on a row holding a journal date, after this call IsdteJournalDateNull
            ' reports True, and outside BeginEdit the row's RowState moves from Unchanged to
            ' Modified.
            Me(Me.tabletblInvWorkOrder.dteJournalDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteStartDateNull() As Boolean
            Return Me.IsNull(Me.tabletblInvWorkOrder.dteStartDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteStartDateNull()
            Me(Me.tabletblInvWorkOrder.dteStartDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteDueDateNull() As Boolean
            Return Me.IsNull(Me.tabletblInvWorkOrder.dteDueDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteDueDateNull()
            Me(Me.tabletblInvWorkOrder.dteDueDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrUserNameNull() As Boolean
            ' True when no user name is stored, which is exactly the case where the strUserName
            ' getter throws.
            Return Me.IsNull(Me.tabletblInvWorkOrder.strUserNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrUserNameNull()
            ' Clearing to DBNull differs from storing an empty string: after this call
            ' IsstrUserNameNull is True, which an empty string would not make it.
            Me(Me.tabletblInvWorkOrder.strUserNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrReferenceNull() As Boolean
            Return Me.IsNull(Me.tabletblInvWorkOrder.strReferenceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrReferenceNull()
            ' Leaves the reference column DBNull, so callers can mark the reference as absent
            ' without ever reading it.
            Me(Me.tabletblInvWorkOrder.strReferenceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrNotesNull() As Boolean
            Return Me.IsNull(Me.tabletblInvWorkOrder.strNotesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrNotesNull()
            Me(Me.tabletblInvWorkOrder.strNotesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitClearedNull() As Boolean
            ' Tests the unset state of the cleared flag, the third state that the Boolean getter
            ' cannot express.
            Return Me.IsNull(Me.tabletblInvWorkOrder.bitClearedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitClearedNull()
            ' Resets the flag to unset; after this the bitCleared getter throws until True or
            ' False is stored again.
            Me(Me.tabletblInvWorkOrder.bitClearedColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblProductionScheduleRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed reference to the owning table, assigned once in the constructor. Every accessor in
        ''' this row reads its column objects from here instead of recasting Me.Table each time.
        ''' </summary>
        Private tabletblProductionSchedule As tblProductionScheduleDataTable
        
        ''' <summary>
        ''' DataRowBuilder instances come from a DataTable, so a row of this type is built through
        ''' its table rather than by callers directly. Friend also keeps the constructor out of
        ''' reach of other assemblies.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The base constructor attaches the row to its table, and Me.Table is only available
            ' after this call, which is why it comes first.
            MyBase.New(rb)
            ' CType throws InvalidCastException if the row's table is not a
            ' tblProductionScheduleDataTable, so a constructed row always holds a table of that
            ' type here.
            Me.tabletblProductionSchedule = CType(Me.Table,tblProductionScheduleDataTable)
        End Sub
        
        ''' <summary>
        ''' Production number of the scheduled job, read under the same rule as every string column
        ''' here; IsstrProdNumberNull is the non-throwing test.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProdNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strProdNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strProdNumber' in table 'tblProductionSchedule' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strProdNumberColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Part number to be produced. It is stored independently of strPartDesc, so changing one
        ''' does not refresh the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strPartNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartNumber' in table 'tblProductionSchedule' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strPartNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strPartDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartDesc' in table 'tblProductionSchedule' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strPartDescColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Required quantity, typed Decimal, so a stored value such as 2.5 comes back as 2.5 with
        ''' no rounding to a whole number.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intReqQty() As Decimal
            Get
                Try 
                    ' Example: a cell holding 12.75 returns 12.75, while a DBNull cell fails the
                    ' Decimal conversion and reaches the Catch instead of returning 0.
                    Return CType(Me(Me.tabletblProductionSchedule.intReqQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intReqQty' in table 'tblProductionSchedule' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                ' No range check is made here, so zero or negative quantities are stored as given.
                Me(Me.tabletblProductionSchedule.intReqQtyColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Location name for the scheduled work, a plain string that follows the same DBNull rule.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLocName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strLocNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLocName' in table 'tblProductionSchedule' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strLocNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Scheduled start date. Like the work order row's start date, it has no "none" value and
        ''' throws on DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteStartDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.dteStartDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteStartDate' in table 'tblProductionSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.dteStartDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Scheduled due date. Storing it makes no check against dteStartDate or dteCompletedDate.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteDueDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.dteDueDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteDueDate' in table 'tblProductionSchedule' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.dteDueDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean flag read with the same conversion rule: DBNull throws instead of being read as
        ''' False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnDisassemble() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.blnDisassembleColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnDisassemble' in table 'tblProductionSchedule' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.blnDisassembleColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Completion flag. Setting it does not touch dteCompletedDate or intManQty, so callers
        ''' that want those recorded write them separately.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property blnCompleted() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.blnCompletedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnCompleted' in table 'tblProductionSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.blnCompletedColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Completion date, independent of blnCompleted at this level: a row can hold either one
        ''' without the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteCompletedDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.dteCompletedDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteCompletedDate' in table 'tblProductionSchedule' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.dteCompletedDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Second Decimal quantity column, separate from intReqQty with no relation enforced here,
        ''' so its value may differ from or exceed the required quantity.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intManQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.intManQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intManQty' in table 'tblProductionSchedule' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.intManQtyColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Document identifier string. When it is unset the cell is DBNull, and this getter throws
        ''' rather than returning Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAsmDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strAsmDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAsmDocID' in table 'tblProductionSchedule' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strAsmDocIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' System date stamp on the schedule row. Nothing in this row sets it automatically; it
        ''' holds whatever value was last assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteSystemDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.dteSystemDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteSystemDate' in table 'tblProductionSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.dteSystemDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUserName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strUserNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strUserName' in table 'tblProductionSchedule' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strUserNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Cleared flag stored in this table's own column, so changing a work order row's
        ''' bitCleared leaves it unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitCleared() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.bitClearedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitCleared' in table 'tblProductionSchedule' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.bitClearedColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Column named like the identifier column in tblInvWorkOrder. This accessor stores it as
        ''' an ordinary string and checks no match against any work order row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvWODocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strInvWODocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvWODocID' in table 'tblProductionSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strInvWODocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strOrdDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdDocID' in table 'tblProductionSchedule' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strOrdDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strNotes() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strNotesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strNotes' in table 'tblProductionSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strNotesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' strInvWCCode and strInvWCDesc below are separate columns, so writing one leaves the
        ''' other as it was.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvWCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strInvWCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvWCCode' in table 'tblProductionSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strInvWCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvWCDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProductionSchedule.strInvWCDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvWCDesc' in table 'tblProductionSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProductionSchedule.strInvWCDescColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Non-throwing DBNull test for the production number, to call before reading strProdNumber
        ''' on rows where it may be unset.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrProdNumberNull() As Boolean
            Return Me.IsNull(Me.tabletblProductionSchedule.strProdNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrProdNumberNull()
            ' Stores DBNull in the production number, so the strProdNumber getter throws for this
            ' row until a string is assigned again.
            Me(Me.tabletblProductionSchedule.strProdNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Same test for the part number: True here means reading strPartNumber would raise
        ''' StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPartNumberNull() As Boolean
            Return Me.IsNull(Me.tabletblProductionSchedule.strPartNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPartNumberNull()
            ' Clears the part number to DBNull through the indexer, which raises column events and
            ' changes RowState as any other write does.
            Me(Me.tabletblProductionSchedule.strPartNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
End Namespace
