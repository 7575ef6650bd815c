' Typed data set dsBudgets, read by arBudgets (DataMember tblBudgets); ucRptBudgets fills tblBudgets by position (Account, Description,
' Type, the twelve periods, Account2) and tblSubAcctDetails with the segment rows.
Namespace Palladium.Reports
''' <summary>
''' Holds two tables in one set, tblBudgets and tblSubAcctDetails. The constructor builds both
''' empty, and the typed properties hand out the same table instances that sit in Tables.
''' </summary>
Public Class dsBudgets
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Typed reference to the tblBudgets table. InitClass sets it once and the tblBudgets property
    ''' returns it, so callers reach the table without a by-name lookup and a cast.
    ''' </summary>
    Private tabletblBudgets As tblBudgetsDataTable

    ''' <summary>
    ''' Typed reference to tblSubAcctDetails. InitClass sets it right after tblBudgets.
    ''' </summary>
    Private tabletblSubAcctDetails As tblSubAcctDetailsDataTable

    ''' <summary>
    ''' Builds the empty schema. InitClass runs between BeginInit and EndInit, so both tables are
    ''' created and added while the data set is marked as initializing. No rows exist afterwards;
    ''' callers must fill both tables themselves.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Returns the instance that InitClass also added to Tables. Rows added through this property
    ''' and rows added through Tables("tblBudgets") therefore land in the same table.
    ''' </summary>
    Public ReadOnly Property tblBudgets() As tblBudgetsDataTable
        Get
            Return Me.tabletblBudgets
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails() As tblSubAcctDetailsDataTable
        Get
            Return Me.tabletblSubAcctDetails
        End Get
    End Property

    ''' <summary>
    ''' The order of the Add calls fixes the collection positions. tblBudgets becomes Tables(0) and
    ''' tblSubAcctDetails becomes Tables(1), so swapping these blocks changes what any index-based
    ''' lookup gets.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsBudgets"
        Me.tabletblBudgets = New tblBudgetsDataTable()
        MyBase.Tables.Add(Me.tabletblBudgets)
        Me.tabletblSubAcctDetails = New tblSubAcctDetailsDataTable()
        MyBase.Tables.Add(Me.tabletblSubAcctDetails)
    End Sub

    ''' <summary>
    ''' Typed table for the budget lines. Each row carries an account, its description and type,
    ''' twelve period amounts and a second account string.
    ''' </summary>
    Public Class tblBudgetsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblBudgetsRow)

        Private columnAccount As Global.System.Data.DataColumn

        Private columnDescription As Global.System.Data.DataColumn

        Private columnType As Global.System.Data.DataColumn

        Private columnPeriod1 As Global.System.Data.DataColumn

        Private columnPeriod2 As Global.System.Data.DataColumn

        Private columnPeriod3 As Global.System.Data.DataColumn

        Private columnPeriod4 As Global.System.Data.DataColumn

        Private columnPeriod5 As Global.System.Data.DataColumn

        Private columnPeriod6 As Global.System.Data.DataColumn

        Private columnPeriod7 As Global.System.Data.DataColumn

        Private columnPeriod8 As Global.System.Data.DataColumn

        Private columnPeriod9 As Global.System.Data.DataColumn

        Private columnPeriod10 As Global.System.Data.DataColumn

        Private columnPeriod11 As Global.System.Data.DataColumn

        Private columnPeriod12 As Global.System.Data.DataColumn

        Private columnAccount2 As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set before InitClass. The table is therefore already named "tblBudgets"
        ''' when its columns are created and when the data set adds it.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblBudgets"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' MyBase.Clone builds the copy through CreateInstance and then copies the schema into it.
        ''' This leaves the copy's column fields not bound to the copy's own columns, so InitVars
        ''' re-binds them by name. Only the structure is copied, not the rows.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblBudgetsDataTable = CType(MyBase.Clone,tblBudgetsDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this when it needs a new table of the same kind, as Clone does.
        ''' Returning the typed class keeps copies castable to tblBudgetsDataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblBudgetsDataTable()
        End Function

        ''' <summary>
        ''' Re-binds every column field by name. A name missing from Columns yields Nothing for that
        ''' field instead of an error, so a renamed column only shows up later, when the field is
        ''' used.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnAccount = MyBase.Columns("Account")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnType = MyBase.Columns("Type")
            Me.columnPeriod1 = MyBase.Columns("Period1")
            Me.columnPeriod2 = MyBase.Columns("Period2")
            Me.columnPeriod3 = MyBase.Columns("Period3")
            Me.columnPeriod4 = MyBase.Columns("Period4")
            Me.columnPeriod5 = MyBase.Columns("Period5")
            Me.columnPeriod6 = MyBase.Columns("Period6")
            Me.columnPeriod7 = MyBase.Columns("Period7")
            Me.columnPeriod8 = MyBase.Columns("Period8")
            Me.columnPeriod9 = MyBase.Columns("Period9")
            Me.columnPeriod10 = MyBase.Columns("Period10")
            Me.columnPeriod11 = MyBase.Columns("Period11")
            Me.columnPeriod12 = MyBase.Columns("Period12")
            Me.columnAccount2 = MyBase.Columns("Account2")
        End Sub

        ''' <summary>
        ''' The Add order sets each column's position, which the position-based fill depends on.
        ''' Account is 0, Description 1 and Type 2. PeriodN sits at N+2, so Period1 is 3 and
        ''' Period12 is 14, and Account2 is 15. Type takes Integer values and every period takes
        ''' Decimal values, so assigning a value that cannot convert throws. No column has a
        ''' default, so unset cells stay DBNull.
        ''' </summary>
        Private Sub InitClass()
            Me.columnAccount = New Global.System.Data.DataColumn("Account", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccount)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnPeriod1 = New Global.System.Data.DataColumn("Period1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod1)
            Me.columnPeriod2 = New Global.System.Data.DataColumn("Period2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod2)
            Me.columnPeriod3 = New Global.System.Data.DataColumn("Period3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod3)
            Me.columnPeriod4 = New Global.System.Data.DataColumn("Period4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod4)
            Me.columnPeriod5 = New Global.System.Data.DataColumn("Period5", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod5)
            Me.columnPeriod6 = New Global.System.Data.DataColumn("Period6", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod6)
            Me.columnPeriod7 = New Global.System.Data.DataColumn("Period7", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod7)
            Me.columnPeriod8 = New Global.System.Data.DataColumn("Period8", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod8)
            Me.columnPeriod9 = New Global.System.Data.DataColumn("Period9", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod9)
            Me.columnPeriod10 = New Global.System.Data.DataColumn("Period10", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod10)
            Me.columnPeriod11 = New Global.System.Data.DataColumn("Period11", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod11)
            Me.columnPeriod12 = New Global.System.Data.DataColumn("Period12", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod12)
            Me.columnAccount2 = New Global.System.Data.DataColumn("Account2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccount2)
        End Sub

        ''' <summary>
        ''' NewRow calls this to build each row, so rows created by this table are tblBudgetsRow
        ''' instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblBudgetsRow(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the base table, which uses it when it needs the row type.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblBudgetsRow)
        End Function

    End Class

    ''' <summary>
    ''' Typed row of tblBudgets. It keeps a typed reference to its owning table.
    ''' </summary>
    Public Class tblBudgetsRow
        Inherits Global.System.Data.DataRow

        Private tabletblBudgets As tblBudgetsDataTable

        ''' <summary>
        ''' Me.Table is already set by the builder here, so the cast to tblBudgetsDataTable cannot
        ''' fail for rows that this table creates.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblBudgets = CType(Me.Table,tblBudgetsDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Typed table that holds the sub-account detail rows, one row per segment entry.
    ''' </summary>
    Public Class tblSubAcctDetailsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblSubAcctDetailsRow)

        Private columnSegmentID As Global.System.Data.DataColumn

        Private columnSubAcctNumber As Global.System.Data.DataColumn

        Private columnDescription As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblSubAcctDetails"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblSubAcctDetailsDataTable = CType(MyBase.Clone,tblSubAcctDetailsDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblSubAcctDetailsDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnSegmentID = MyBase.Columns("SegmentID")
            Me.columnSubAcctNumber = MyBase.Columns("SubAcctNumber")
            Me.columnDescription = MyBase.Columns("Description")
        End Sub

        ''' <summary>
        ''' Three String columns at positions 0 to 2: SegmentID, SubAcctNumber, Description. None
        ''' has a default, so a cell left unset holds DBNull.
        ''' </summary>
        Private Sub InitClass()
            Me.columnSegmentID = New Global.System.Data.DataColumn("SegmentID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSegmentID)
            Me.columnSubAcctNumber = New Global.System.Data.DataColumn("SubAcctNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubAcctNumber)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
        End Sub

        ''' <summary>
        ''' NewRow on this table goes through here, so its rows are tblSubAcctDetailsRow instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblSubAcctDetailsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblSubAcctDetailsRow)
        End Function

    End Class

    ''' <summary>
    ''' Typed row of tblSubAcctDetails. The constructor caches its owning table.
    ''' </summary>
    Public Class tblSubAcctDetailsRow
        Inherits Global.System.Data.DataRow

        Private tabletblSubAcctDetails As tblSubAcctDetailsDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblSubAcctDetails = CType(Me.Table,tblSubAcctDetailsDataTable)
        End Sub

    End Class

End Class
End Namespace
