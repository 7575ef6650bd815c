' Typed data set dsJournalEnt, read by arJournalEnt (DataMember tblJournalEnt); SalesFormJEReportViewModel fills it by column name.
' Module and EntryType, with Source and Journal, make the link on each amount; 001's journal viewers
' fill them (8, 9) and Formula (10) by position.
Namespace Palladium.Reports
''' <summary>
''' Typed data set holding one table, tblJournalEnt. The constructor builds that table, so it is
''' ready with its eleven columns as soon as New returns.
''' </summary>
Public Class dsJournalEnt
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Assigned once in InitClass. The same object is the sole entry of Tables, so rows added
    ''' through this field or through Tables("tblJournalEnt") go into one table.
    ''' </summary>
    Private tabletblJournalEnt As tblJournalEntDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property tblJournalEnt() As tblJournalEntDataTable
        Get
            Return Me.tabletblJournalEnt
        End Get
    End Property

    ''' <summary>
    ''' The table is created here rather than on first use, so tblJournalEnt is never Nothing on an
    ''' instance built by New.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsJournalEnt"
        Me.tabletblJournalEnt = New tblJournalEntDataTable()
        MyBase.Tables.Add(Me.tabletblJournalEnt)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are tblJournalEntRow. The row class has no typed accessors, so values
    ''' are read and written through the row indexer by column name or ordinal.
    ''' </summary>
    Public Class tblJournalEntDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblJournalEntRow)

        Private columnDate As Global.System.Data.DataColumn

        Private columnJournal As Global.System.Data.DataColumn

        Private columnSource As Global.System.Data.DataColumn

        Private columnComment As Global.System.Data.DataColumn

        Private columnAccount As Global.System.Data.DataColumn

        Private columnDescription As Global.System.Data.DataColumn

        Private columnDebits As Global.System.Data.DataColumn

        Private columnCredits As Global.System.Data.DataColumn

        Private columnEntryType As Global.System.Data.DataColumn

        Private columnModule As Global.System.Data.DataColumn

        Private columnFormula As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblJournalEnt"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' MyBase.Clone copies the schema into a fresh instance made by CreateInstance. InitVars
        ''' then rebinds the clone's column fields by name, so they point at the clone's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblJournalEntDataTable = CType(MyBase.Clone,tblJournalEntDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Must return this typed class; a plain DataTable here would make the CType in Clone throw
        ''' InvalidCastException.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblJournalEntDataTable()
        End Function

        ''' <summary>
        ''' Every lookup is by name, so the order of these lines does not matter. A name missing
        ''' from Columns leaves its field Nothing, because the name indexer returns Nothing instead
        ''' of throwing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnDate = MyBase.Columns("Date")
            Me.columnJournal = MyBase.Columns("Journal")
            Me.columnSource = MyBase.Columns("Source")
            Me.columnComment = MyBase.Columns("Comment")
            Me.columnAccount = MyBase.Columns("Account")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnDebits = MyBase.Columns("Debits")
            Me.columnCredits = MyBase.Columns("Credits")
            Me.columnEntryType = MyBase.Columns("EntryType")
            Me.columnModule = MyBase.Columns("Module")
            Me.columnFormula = MyBase.Columns("Formula")
        End Sub

        ''' <summary>
        ''' The order of the Add calls fixes the ordinals: Date 0, Journal 1, Source 2, Comment 3,
        ''' Account 4, Description 5, Debits 6, Credits 7, Module 8, EntryType 9, Formula 10. Moving
        ''' one line shifts every ordinal after it.
        ''' </summary>
        Private Sub InitClass()
            Me.columnDate = New Global.System.Data.DataColumn("Date", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate)
            ' Journal holds Long, and Debits and Credits hold Decimal. A value that cannot be
            ' converted to the column type is rejected with an ArgumentException when it is
            ' assigned. No column sets AllowDBNull to False, so any field may stay DBNull.
            Me.columnJournal = New Global.System.Data.DataColumn("Journal", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJournal)
            Me.columnSource = New Global.System.Data.DataColumn("Source", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSource)
            Me.columnComment = New Global.System.Data.DataColumn("Comment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment)
            Me.columnAccount = New Global.System.Data.DataColumn("Account", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccount)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnDebits = New Global.System.Data.DataColumn("Debits", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDebits)
            Me.columnCredits = New Global.System.Data.DataColumn("Credits", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCredits)
            Me.columnModule = New Global.System.Data.DataColumn("Module", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModule)
            Me.columnEntryType = New Global.System.Data.DataColumn("EntryType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntryType)
            Me.columnFormula = New Global.System.Data.DataColumn("Formula", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFormula)
        End Sub

        ''' <summary>
        ''' Makes NewRow, and rows loaded into the table, come back as tblJournalEntRow rather than
        ''' plain DataRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblJournalEntRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblJournalEntRow)
        End Function

    End Class

    ''' <summary>
    ''' Row type for tblJournalEnt. It keeps a reference to its typed table.
    ''' </summary>
    Public Class tblJournalEntRow
        Inherits Global.System.Data.DataRow

        Private tabletblJournalEnt As tblJournalEntDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor sets Me.Table from the builder. The cast holds because builders
            ' reach this constructor through the table's NewRowFromBuilder.
            Me.tabletblJournalEnt = CType(Me.Table,tblJournalEntDataTable)
        End Sub

    End Class

End Class
End Namespace
