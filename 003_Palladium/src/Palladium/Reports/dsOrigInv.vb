' Typed data set dsOrigInv, read by arOrigInv: tblInvDoc holds one header per document revision, tblInvDocDT (the DataMember)
' its lines; CreateQuotationViewModel fills both (Tables(0), Tables(1)) and compares the revisions
' through the typed line rows.
Namespace Palladium.Reports
''' <summary>
''' Typed DataSet that holds two tables: a header table with eleven columns and a line table with
''' sixteen. The constructor runs InitClass, which creates each table. Each table's own constructor
''' runs its InitClass to build the columns and keep them in private fields. Clone and InitVars
''' later re-bind those fields by column name. The header rows have no typed accessors, so header
''' values are read by column name. The line rows expose eleven typed properties, and each getter
''' turns a DBNull value into a StrongTypingException.
''' </summary>
Public Class dsOrigInv
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Created once in InitClass and returned by the tblInvDoc property, so every reader of this
    ''' dataset sees the same header table instance.
    ''' </summary>
    Private tabletblInvDoc As tblInvDocDataTable

    ''' <summary>
    ''' Holds the line table; like the header field, it is set only in InitClass and is never
    ''' replaced.
    ''' </summary>
    Private tabletblInvDocDT As tblInvDocDTDataTable

    ''' <summary>
    ''' BeginInit and EndInit bracket InitClass, so both tables are created and added as one
    ''' initialization step before the constructor returns.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Returns the table created in InitClass; because the constructor always runs InitClass, this
    ''' is not Nothing for a dataset built with New.
    ''' </summary>
    Public ReadOnly Property tblInvDoc() As tblInvDocDataTable
        Get
            Return Me.tabletblInvDoc
        End Get
    End Property

    ''' <summary>
    ''' Gives typed access to the line table, including its column properties, which a plain Tables
    ''' lookup would only return as a DataTable.
    ''' </summary>
    Public ReadOnly Property tblInvDocDT() As tblInvDocDTDataTable
        Get
            Return Me.tabletblInvDocDT
        End Get
    End Property

    ''' <summary>
    ''' Adding the header table before the line table fixes their positions in Tables, header at
    ''' index 0 and lines at index 1. Swapping these two Adds changes what any index-based reader
    ''' receives.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsOrigInv"
        Me.tabletblInvDoc = New tblInvDocDataTable()
        MyBase.Tables.Add(Me.tabletblInvDoc)
        Me.tabletblInvDocDT = New tblInvDocDTDataTable()
        MyBase.Tables.Add(Me.tabletblInvDocDT)
    End Sub

    ''' <summary>
    ''' Typed table for the header rows. Its column fields are private and no public column
    ''' properties are exposed, so code outside the class reaches header columns only through
    ''' Columns("name") or the row indexer.
    ''' </summary>
    Public Class tblInvDocDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvDocRow)

        Private columnlngEntID As Global.System.Data.DataColumn

        Private columnInvoice As Global.System.Data.DataColumn

        Private columnJournal As Global.System.Data.DataColumn

        Private columnActualDate As Global.System.Data.DataColumn

        Private columnEntryDate As Global.System.Data.DataColumn

        Private columnUser As Global.System.Data.DataColumn

        Private columnCustomer As Global.System.Data.DataColumn

        Private columnTotal As Global.System.Data.DataColumn

        Private columnCustDesc As Global.System.Data.DataColumn

        ''' <summary>
        ''' RevisionNumber is a String here but an Integer in the line table, so matching a header
        ''' to its lines by revision needs a conversion on one side.
        ''' </summary>
        Private columnRevisionNumber As Global.System.Data.DataColumn

        Private columnintModule As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set before InitClass runs; that name is what Tables("tblInvDoc") and any
        ''' name-based binding match against.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInvDoc"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' The base Clone produces a new table of this type through CreateInstance. InitVars then
        ''' points the clone's private column fields at the columns that the clone itself holds, so
        ''' the clone never shares fields with this table.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvDocDataTable = CType(MyBase.Clone,tblInvDocDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Returns a fresh typed table so that the base Clone and Copy build a tblInvDocDataTable
        ''' and not a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvDocDataTable()
        End Function

        ''' <summary>
        ''' Re-reads every column field by name. If a column with that name is missing, the Columns
        ''' indexer returns Nothing and the matching field stays Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnlngEntID = MyBase.Columns("lngEntID")
            Me.columnInvoice = MyBase.Columns("Invoice")
            Me.columnJournal = MyBase.Columns("Journal")
            Me.columnActualDate = MyBase.Columns("ActualDate")
            Me.columnEntryDate = MyBase.Columns("EntryDate")
            Me.columnUser = MyBase.Columns("User")
            Me.columnCustomer = MyBase.Columns("Customer")
            Me.columnTotal = MyBase.Columns("Total")
            Me.columnCustDesc = MyBase.Columns("CustDesc")
            Me.columnRevisionNumber = MyBase.Columns("RevisionNumber")
            Me.columnintModule = MyBase.Columns("intModule")
        End Sub

        ''' <summary>
        ''' Builds the eleven columns in a fixed order with CLR types (Long ids, Date dates, Decimal
        ''' total, Integer module). A Nothing expression makes each column a stored value rather
        ''' than a computed one, and MappingType.Element writes each one as a child element in XML.
        ''' </summary>
        Private Sub InitClass()
            Me.columnlngEntID = New Global.System.Data.DataColumn("lngEntID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngEntID)
            Me.columnInvoice = New Global.System.Data.DataColumn("Invoice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvoice)
            Me.columnJournal = New Global.System.Data.DataColumn("Journal", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJournal)
            Me.columnActualDate = New Global.System.Data.DataColumn("ActualDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActualDate)
            Me.columnEntryDate = New Global.System.Data.DataColumn("EntryDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntryDate)
            Me.columnUser = New Global.System.Data.DataColumn("User", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUser)
            Me.columnCustomer = New Global.System.Data.DataColumn("Customer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomer)
            Me.columnTotal = New Global.System.Data.DataColumn("Total", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotal)
            Me.columnCustDesc = New Global.System.Data.DataColumn("CustDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustDesc)
            Me.columnRevisionNumber = New Global.System.Data.DataColumn("RevisionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevisionNumber)
            Me.columnintModule = New Global.System.Data.DataColumn("intModule", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintModule)
        End Sub

        ''' <summary>
        ''' The base table calls this whenever it creates a row (NewRow, Load, adapter Fill), so
        ''' every row in this table is a tblInvDocRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvDocRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to use when it needs typed row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvDocRow)
        End Function

    End Class

    ''' <summary>
    ''' Typed header row with no column properties; values come from the indexer, for example
    ''' row("Total"), which returns Object and may hold DBNull.
    ''' </summary>
    Public Class tblInvDocRow
        Inherits Global.System.Data.DataRow

        Private tabletblInvDoc As tblInvDocDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table cast to its typed class; the Friend constructor is reached
            ' only through NewRowFromBuilder, so the cast always matches.
            Me.tabletblInvDoc = CType(Me.Table,tblInvDocDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Typed table for the document lines. Eleven of its sixteen columns have public column
    ''' properties, which the typed row getters and setters use.
    ''' </summary>
    Public Class tblInvDocDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvDocDTRow)

        ''' <summary>
        ''' Part, Location, Description, Unit and IsbitDeleted have fields but no public column
        ''' property or row property, so those values are read by column name.
        ''' </summary>
        Private columnlngEntID As Global.System.Data.DataColumn

        Private columnInvoice As Global.System.Data.DataColumn

        Private columnLineNo As Global.System.Data.DataColumn

        Private columnPart As Global.System.Data.DataColumn

        Private columnLocation As Global.System.Data.DataColumn

        Private columnDescription As Global.System.Data.DataColumn

        Private columnQty As Global.System.Data.DataColumn

        Private columnUnit As Global.System.Data.DataColumn

        Private columnPrice As Global.System.Data.DataColumn

        Private columnDiscountAmount As Global.System.Data.DataColumn

        Private columnTaxCode As Global.System.Data.DataColumn

        Private columnTaxAmount As Global.System.Data.DataColumn

        Private columnLineTotal As Global.System.Data.DataColumn

        Private columnRevisionNumber As Global.System.Data.DataColumn

        Private columnuidTransactionFieldID As Global.System.Data.DataColumn

        ''' <summary>
        ''' Boolean column with no typed accessor; a row's deleted state must be read with
        ''' row("IsbitDeleted") and checked for DBNull first.
        ''' </summary>
        Private columnIsbitDeleted As Global.System.Data.DataColumn

        ''' <summary>
        ''' Sets the table name, then builds the columns inside BeginInit and EndInit, in the same
        ''' way as the header table.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInvDocDT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' The row properties below read through these column objects rather than by name, so a
        ''' column renamed in InitClass keeps working as long as InitVars uses the same name.
        ''' </summary>
        Public ReadOnly Property lngEntIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngEntID
            End Get
        End Property

        Public ReadOnly Property InvoiceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvoice
            End Get
        End Property

        Public ReadOnly Property LineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineNo
            End Get
        End Property

        Public ReadOnly Property QtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty
            End Get
        End Property

        Public ReadOnly Property PriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrice
            End Get
        End Property

        Public ReadOnly Property DiscountAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDiscountAmount
            End Get
        End Property

        Public ReadOnly Property TaxCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxCode
            End Get
        End Property

        Public ReadOnly Property TaxAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxAmount
            End Get
        End Property

        Public ReadOnly Property LineTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineTotal
            End Get
        End Property

        Public ReadOnly Property RevisionNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevisionNumber
            End Get
        End Property

        Public ReadOnly Property uidTransactionFieldIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuidTransactionFieldID
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as the header table: InitVars re-binds all sixteen column fields on the
        ''' clone so its typed row properties read the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvDocDTDataTable = CType(MyBase.Clone,tblInvDocDTDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Keeps Clone and Copy producing the typed line table.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvDocDTDataTable()
        End Function

        ''' <summary>
        ''' Uses the same names as InitClass; a name changed in only one of the two methods leaves a
        ''' field Nothing after Clone.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnlngEntID = MyBase.Columns("lngEntID")
            Me.columnInvoice = MyBase.Columns("Invoice")
            Me.columnLineNo = MyBase.Columns("LineNo")
            Me.columnPart = MyBase.Columns("Part")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnQty = MyBase.Columns("Qty")
            Me.columnUnit = MyBase.Columns("Unit")
            Me.columnPrice = MyBase.Columns("Price")
            Me.columnDiscountAmount = MyBase.Columns("DiscountAmount")
            Me.columnTaxCode = MyBase.Columns("TaxCode")
            Me.columnTaxAmount = MyBase.Columns("TaxAmount")
            Me.columnLineTotal = MyBase.Columns("LineTotal")
            Me.columnRevisionNumber = MyBase.Columns("RevisionNumber")
            Me.columnuidTransactionFieldID = MyBase.Columns("uidTransactionFieldID")
            Me.columnIsbitDeleted = MyBase.Columns("IsbitDeleted")
        End Sub

        ''' <summary>
        ''' Money and quantity columns are Decimal, and none has an expression. LineTotal is
        ''' therefore whatever was loaded or assigned; it is not derived from Qty, Price,
        ''' DiscountAmount or TaxAmount here.
        ''' </summary>
        Private Sub InitClass()
            Me.columnlngEntID = New Global.System.Data.DataColumn("lngEntID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngEntID)
            Me.columnInvoice = New Global.System.Data.DataColumn("Invoice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvoice)
            Me.columnLineNo = New Global.System.Data.DataColumn("LineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNo)
            Me.columnPart = New Global.System.Data.DataColumn("Part", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPart)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnQty = New Global.System.Data.DataColumn("Qty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty)
            Me.columnUnit = New Global.System.Data.DataColumn("Unit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnit)
            Me.columnPrice = New Global.System.Data.DataColumn("Price", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrice)
            Me.columnDiscountAmount = New Global.System.Data.DataColumn("DiscountAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiscountAmount)
            Me.columnTaxCode = New Global.System.Data.DataColumn("TaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxCode)
            Me.columnTaxAmount = New Global.System.Data.DataColumn("TaxAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxAmount)
            Me.columnLineTotal = New Global.System.Data.DataColumn("LineTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineTotal)
            ' An Integer here, unlike the String RevisionNumber of the header table, so the typed
            ' RevisionNumber row property returns numbers.
            Me.columnRevisionNumber = New Global.System.Data.DataColumn("RevisionNumber", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevisionNumber)
            Me.columnuidTransactionFieldID = New Global.System.Data.DataColumn("uidTransactionFieldID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuidTransactionFieldID)
            Me.columnIsbitDeleted = New Global.System.Data.DataColumn("IsbitDeleted", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsbitDeleted)
        End Sub

        ''' <summary>
        ''' Makes every row created in this table a tblInvDocDTRow, which is what the typed
        ''' properties depend on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvDocDTRow(builder)
        End Function

        ''' <summary>
        ''' Reports tblInvDocDTRow as the row type the base table uses for typed row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvDocDTRow)
        End Function

    End Class

    ''' <summary>
    ''' Typed line row. Every getter casts the stored Object to its CLR type, and only the
    ''' InvalidCastException that a DBNull value causes is wrapped; callers that may meet nulls
    ''' should test IsNull on the column first.
    ''' </summary>
    Public Class tblInvDocDTRow
        Inherits Global.System.Data.DataRow

        Private tabletblInvDocDT As tblInvDocDTDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Keeps the typed table so that each property can reach its column object without a
            ' name lookup.
            Me.tabletblInvDocDT = CType(Me.Table,tblInvDocDTDataTable)
        End Sub

        ''' <summary>
        ''' For example, when lngEntID holds DBNull, CType raises InvalidCastException, and the
        ''' getter rethrows it as StrongTypingException naming the column and table, with the
        ''' original exception kept as the inner one.
        ''' </summary>
        Public Property lngEntID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.lngEntIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngEntID' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setters take only typed values, so none can store DBNull; clearing a column
                ' means assigning DBNull.Value through the indexer.
                Me(Me.tabletblInvDocDT.lngEntIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A String column fails only on DBNull; an empty string is returned as it is.
        ''' </summary>
        Public Property Invoice() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.InvoiceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Invoice' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.InvoiceColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' LineNo is an Integer column; a missing line number surfaces as StrongTypingException,
        ''' not as 0.
        ''' </summary>
        Public Property LineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.LineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LineNo' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.LineNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A row loaded with Qty = 2.5 returns 2.5D. If the same column is DBNull, reading Qty
        ''' throws rather than yielding 0, so sums over lines must skip or test null rows.
        ''' </summary>
        Public Property Qty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.QtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Qty' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.QtyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Price is read as the stored Decimal with no rounding or currency handling in this
        ''' accessor.
        ''' </summary>
        Public Property Price() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.PriceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Price' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.PriceColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' DiscountAmount is kept as an amount column; nothing here relates it to Price or Qty.
        ''' </summary>
        Public Property DiscountAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.DiscountAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DiscountAmount' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.DiscountAmountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' TaxCode is free text here; nothing in this dataset checks its value.
        ''' </summary>
        Public Property TaxCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.TaxCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxCode' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.TaxCodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' TaxAmount is returned exactly as stored; no rate is applied from TaxCode.
        ''' </summary>
        Public Property TaxAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.TaxAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxAmount' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.TaxAmountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored total as it is. Changing Qty or Price through their setters does not
        ''' update this value.
        ''' </summary>
        Public Property LineTotal() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.LineTotalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LineTotal' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.LineTotalColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the Integer revision of the line. Revisions compare numerically, so 10 sorts
        ''' after 9, which would not hold for the header's String column.
        ''' </summary>
        Public Property RevisionNumber() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.RevisionNumberColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevisionNumber' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.RevisionNumberColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The identifier is held as a String, so comparisons on it are plain string comparisons
        ''' with no GUID parsing.
        ''' </summary>
        Public Property uidTransactionFieldID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvDocDT.uidTransactionFieldIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'uidTransactionFieldID' in table 'tblInvDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvDocDT.uidTransactionFieldIDColumn) = value
            End Set
        End Property

    End Class

End Class
End Namespace
