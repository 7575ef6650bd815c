' Wraps one DataRow of the tblOrderDocDT table in typed properties, so callers read and write each
' field by name and type instead of through the untyped Object indexer. Every property gets its
' DataColumn from the owning table held in tabletblOrderDocDT and then reads or writes this row's
' cell for that column, so that field must point at the row's own table before any property is
' used. Getters cast the stored Object to the property's type. Some getters wrap that cast and
' turn a failed cast into a StrongTypingException that names the column; the rest let the cast
' exception escape unchanged. Setters pass the value to the DataRow indexer, which applies the
' column rules and change tracking.
Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsSales
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblOrderDocDTRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning typed table, used only to look up column objects. If it is Nothing, every getter
        ''' and setter fails with a NullReferenceException before the row is touched. If it refers
        ''' to a table other than this row's, the DataRow indexer throws because the column does not
        ''' belong to the row's table.
        ''' </summary>
        Private tabletblOrderDocDT As tblOrderDocDTDataTable
        
        ''' <summary>
        ''' DebuggerNonUserCode makes the debugger step through these accessors without stopping
        ''' inside them. Breakpoints for field access therefore belong in the calling code.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As Integer
            Get
                ' Indexing by the DataColumn object avoids a lookup by column name on each access.
                ' CType unboxes the cell to Integer. There is no DBNull guard, so an empty cell
                ' makes this cast throw InvalidCastException directly to the caller.
                Return CType(Me(Me.tabletblOrderDocDT.intLineNoColumn),Integer)
            End Get
            Set
                ' The DataRow indexer converts the value to the column's data type and checks
                ' read-only, null and length rules, raising an exception before the cell changes.
                ' It also fires ColumnChanging and ColumnChanged. The value goes into the proposed
                ' version while an edit is open and into the current version otherwise.
                Me(Me.tabletblOrderDocDT.intLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartNumber() As String
            Get
                ' The VB String conversion of a DBNull cell throws InvalidCastException rather
                ' than returning Nothing, so this unguarded getter is only usable on rows where
                ' the part number is known to be filled.
                Return CType(Me(Me.tabletblOrderDocDT.strPartNumberColumn),String)
            End Get
            Set
                ' The string is stored as given, with no trimming or case change. A MaxLength set
                ' on the column is enforced by the indexer, so an over-long value throws and
                ' leaves the cell unchanged.
                Me(Me.tabletblOrderDocDT.strPartNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLocation() As String
            Get
                ' Follows the same unguarded pattern as strPartNumber. An empty string reads back
                ' as an empty string, while an empty cell surfaces as a raw InvalidCastException.
                Return CType(Me(Me.tabletblOrderDocDT.strLocationColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartDesc() As String
            Get
                ' Unguarded String read. Callers that may meet an empty description can test
                ' DataRow.IsNull with this column before reading, to avoid the cast exception.
                Return CType(Me(Me.tabletblOrderDocDT.strPartDescColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strPartDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQty() As Decimal
            Get
                ' Decimal keeps base-10 fractions exactly, so a quantity stored as 2.5 reads back
                ' as exactly 2.5, with no binary rounding as Double would give.
                Return CType(Me(Me.tabletblOrderDocDT.decQtyColumn),Decimal)
            End Get
            Set
                ' No range check is made here. Zero or negative quantities are stored as written
                ' unless the column itself forbids them.
                Me(Me.tabletblOrderDocDT.decQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQtyRemaining() As Decimal
            Get
                ' Nothing in this class ties this value to decQty. If 10 is ordered and 4 remain,
                ' both numbers stay as last assigned until a caller writes new ones.
                Return CType(Me(Me.tabletblOrderDocDT.decQtyRemainingColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decQtyRemainingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUnit() As String
            Get
                ' Unguarded String read of the unit. It is a separate cell from strStockUnit, and
                ' no conversion between the two happens in this class.
                Return CType(Me(Me.tabletblOrderDocDT.strUnitColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intType() As Byte
            Get
                ' Declared as Byte, so the getter's CType performs a checked conversion. If the
                ' cell holds a wider number such as 300, the read raises an OverflowException
                ' instead of wrapping to 44.
                Return CType(Me(Me.tabletblOrderDocDT.intTypeColumn),Byte)
            End Get
            Set
                ' Because the parameter is Byte, only 0 through 255 can be written through this
                ' property. Wider values must be narrowed by the caller first.
                Me(Me.tabletblOrderDocDT.intTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaExc() As Decimal
            Get
                ' Read straight from the cell with no arithmetic. The price columns in this row
                ' are independent, so changing one never updates another.
                Return CType(Me(Me.tabletblOrderDocDT.decPriceEaExcColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decPriceEaExcColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotExc() As Decimal
            Get
                ' Any line total is exactly what was last assigned. For a row with decQty 3 and
                ' decPriceEaExc 10.00, this reads 30.00 only if a caller stored 30.00.
                Return CType(Me(Me.tabletblOrderDocDT.decLineTotExcColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineTotExcColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTaxAmt() As Decimal
            Get
                ' A tax amount read as Decimal without a DBNull guard. It is not derived from
                ' strTaxCode or the price columns here.
                Return CType(Me(Me.tabletblOrderDocDT.decLineTaxAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineTaxAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaInc() As Decimal
            Get
                ' Separate cell from decPriceEaExc. Keeping the two consistent is left to whoever
                ' writes them.
                Return CType(Me(Me.tabletblOrderDocDT.decPriceEaIncColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decPriceEaIncColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotInc() As Decimal
            Get
                ' Unguarded Decimal read. The same independence from the quantity and price cells
                ' applies as for decLineTotExc.
                Return CType(Me(Me.tabletblOrderDocDT.decLineTotIncColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineTotIncColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTaxCode() As String
            Get
                ' Unguarded String read. It returns the code as stored, with no lookup performed
                ' here.
                Return CType(Me(Me.tabletblOrderDocDT.strTaxCodeColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strTaxCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgTaxObj() As Byte()
            Get
                ' This Byte() column is read inside a Try. A failed cast is reported to callers as
                ' StrongTypingException instead of InvalidCastException.
                Try 
                    Return CType(Me(Me.tabletblOrderDocDT.imgTaxObjColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    ' Every InvalidCastException from the cast above is rethrown here, whatever
                    ' its cause. The original exception is kept as InnerException for diagnosis.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgTaxObj' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                ' Only a Byte array can pass through this setter. Putting DBNull into the cell has
                ' to go through the DataRow indexer with the column directly.
                Me(Me.tabletblOrderDocDT.imgTaxObjColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                ' Unguarded String read. Nothing here reacts to its value; the foreign-suffixed
                ' amount columns are stored without any conversion.
                Return CType(Me(Me.tabletblOrderDocDT.strCurrencyColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                ' CType from Object to Boolean goes through the VB runtime conversion. An empty
                ' cell raises InvalidCastException, because this getter has no guard.
                Return CType(Me(Me.tabletblOrderDocDT.bitIsForeignColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.bitIsForeignColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaExcF() As Decimal
            Get
                ' Stored in its own cell beside decPriceEaExc. Nothing here converts between the
                ' two using strCurrency or bitIsForeign, so both must be written by the caller.
                Return CType(Me(Me.tabletblOrderDocDT.decPriceEaExcFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decPriceEaExcFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotExcF() As Decimal
            Get
                ' Unguarded Decimal read. It holds only what was last assigned and is not
                ' recomputed from decPriceEaExcF and decQty.
                Return CType(Me(Me.tabletblOrderDocDT.decLineTotExcFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineTotExcFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTaxAmtF() As Decimal
            Get
                ' Independent of decLineTaxAmt. Setting one leaves the other as it was.
                Return CType(Me(Me.tabletblOrderDocDT.decLineTaxAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineTaxAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decEaIncTaxF() As Decimal
            Get
                ' Unguarded Decimal read of its own cell. An empty cell throws
                ' InvalidCastException.
                Return CType(Me(Me.tabletblOrderDocDT.decEaIncTaxFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decEaIncTaxFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotIncTaxF() As Decimal
            Get
                ' Read as stored, with the same independence from the other amount columns as the
                ' rest of this group.
                Return CType(Me(Me.tabletblOrderDocDT.decTotIncTaxFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decTotIncTaxFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField1() As String
            Get
                ' First of six numbered string slots that share one unguarded pattern. They differ
                ' only in the column they address, so code that treats them in a loop must reach
                ' each one by name or through the table's columns.
                Return CType(Me(Me.tabletblOrderDocDT.strInvField1Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strInvField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField2() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strInvField2Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strInvField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField3() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strInvField3Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strInvField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField4() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strInvField4Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strInvField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField5() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strInvField5Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strInvField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField6() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strInvField6Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strInvField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField1() As String
            Get
                ' First of twelve numbered line slots, each an unguarded String read. An empty
                ' cell in any of them throws InvalidCastException.
                Return CType(Me(Me.tabletblOrderDocDT.strLineField1Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField2() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField2Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField3() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField3Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField4() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField4Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField5() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField5Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField6() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField6Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField7() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField7Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField8() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField8Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField9() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField9Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField10() As String
            Get
                ' Two-digit slot names sort after strLineField1 when compared as text. Code that
                ' orders these columns by name rather than by position will see 10 to 12 out of
                ' sequence.
                Return CType(Me(Me.tabletblOrderDocDT.strLineField10Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField11() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField11Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField12() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDT.strLineField12Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strLineField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscPerc() As Decimal
            Get
                ' decLineDiscPerc and decLineDiscAmt are separate cells with no arithmetic between
                ' them here. Storing 10 in one leaves the other unchanged.
                Return CType(Me(Me.tabletblOrderDocDT.decLineDiscPercColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmt() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDT.decLineDiscAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmtF() As Decimal
            Get
                ' Unguarded Decimal read. It is not derived from decLineDiscAmt or decLineDiscPerc
                ' in this class.
                Return CType(Me(Me.tabletblOrderDocDT.decLineDiscAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decLineDiscAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDiscountTax() As Boolean
            Get
                ' Unguarded Boolean read. No amount in the row is adjusted when this flag changes.
                Return CType(Me(Me.tabletblOrderDocDT.bitDiscountTaxColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.bitDiscountTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decStockQty() As Decimal
            Get
                ' Separate from decQty. A line can hold 2 in decQty and 24 here, and this class
                ' enforces no ratio between them.
                Return CType(Me(Me.tabletblOrderDocDT.decStockQtyColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decStockQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStockUnit() As String
            Get
                ' Unguarded String read, independent of strUnit.
                Return CType(Me(Me.tabletblOrderDocDT.strStockUnitColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strStockUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decStockQtyRemain() As Decimal
            Get
                ' From here to the end of the class every getter is guarded. These columns may
                ' hold DBNull, and reading one that does raises StrongTypingException rather than
                ' InvalidCastException.
                Try 
                    Return CType(Me(Me.tabletblOrderDocDT.decStockQtyRemainColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    ' The rethrow names both the column and the table in its message and keeps the
                    ' cast exception as InnerException. Callers that expect empty cells can catch
                    ' this type or check DataRow.IsNull with the column first.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decStockQtyRemain' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decStockQtyRemainColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProjNumber() As String
            Get
                Try 
                    ' Guarded String read. A DBNull project number surfaces as
                    ' StrongTypingException, not as Nothing or an empty string.
                    Return CType(Me(Me.tabletblOrderDocDT.strProjNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strProjNumber' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strProjNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProjName() As String
            Get
                Try 
                    ' Read the same way as strProjNumber. The two project cells are filled
                    ' independently, so one can be DBNull while the other holds text.
                    Return CType(Me(Me.tabletblOrderDocDT.strProjNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strProjName' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strProjNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumAvail() As Decimal
            Get
                Try 
                    ' Guarded Decimal read. An empty cell throws instead of returning 0, so code
                    ' that wants zero for missing values must test for null first.
                    Return CType(Me(Me.tabletblOrderDocDT.decSumAvailColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumAvail' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.decSumAvailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBinLoc() As String
            Get
                Try 
                    ' Guarded String read of a cell that may be DBNull.
                    Return CType(Me(Me.tabletblOrderDocDT.strBinLocColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBinLoc' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strBinLocColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode() As String
            Get
                Try 
                    ' Guarded String read. Its value is kept separately from strBarCode2, and
                    ' nothing here compares the two.
                    Return CType(Me(Me.tabletblOrderDocDT.strBarCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strBarCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode2() As String
            Get
                Try 
                    ' Same guarded pattern as strBarCode, with its own column and its own message.
                    Return CType(Me(Me.tabletblOrderDocDT.strBarCode2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode2' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.strBarCode2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitShowImage() As Boolean
            Get
                Try 
                    ' Guarded Boolean read. When the cell is DBNull the getter throws instead of
                    ' returning False, so a missing flag and a False flag are told apart only by
                    ' checking for null.
                    Return CType(Me(Me.tabletblOrderDocDT.bitShowImageColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitShowImage' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDT.bitShowImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgImage() As Byte()
            Get
                Try 
                    ' Guarded Byte() read. It follows the same DBNull handling as imgTaxObj.
                    Return CType(Me(Me.tabletblOrderDocDT.imgImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgImage' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                ' Accepts only a Byte array. As with imgTaxObj, storing DBNull requires the
                ' DataRow indexer.
                Me(Me.tabletblOrderDocDT.imgImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSalesName() As String
            Get
                Try 
                    ' Last guarded String read. An empty cell raises StrongTypingException naming
                    ' strSalesName.
                    Return CType(Me(Me.tabletblOrderDocDT.strSalesNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSalesName' in table 'tblOrderDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                ' The value goes straight to the indexer like every other setter. Column
                ' constraints are the only validation applied before the cell changes.
                Me(Me.tabletblOrderDocDT.strSalesNameColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
