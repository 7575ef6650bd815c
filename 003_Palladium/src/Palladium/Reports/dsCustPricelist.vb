' Typed data set dsCustPricelist, read by arCustPricelistSend (DataMember tblCustPricelist); CustomerPricelistSendViewModel fills it by
' position: part, description, category, price, sell unit, discount, sell/stock unit, stock-unit price.
Namespace Palladium.Reports
''' <summary>
''' Holds one table, tblCustPricelist, which is empty until a caller adds rows. No keys, relations
''' or constraints are declared here, so the set acts as a plain in-memory container for the report.
''' </summary>
Public Class dsCustPricelist
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Set once by InitClass and returned by the tblCustPricelist property, so the property and
    ''' Tables("tblCustPricelist") give the same table instance.
    ''' </summary>
    Private tabletblCustPricelist As tblCustPricelistDataTable

    ''' <summary>
    ''' BeginInit and EndInit bracket InitClass so the table is added as one initialization step.
    ''' The table exists as soon as the constructor returns.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property tblCustPricelist() As tblCustPricelistDataTable
        Get
            Return Me.tabletblCustPricelist
        End Get
    End Property

    ''' <summary>
    ''' The table sets its own name, "tblCustPricelist", in its constructor. That name is the key it
    ''' is found under in Tables, so renaming it there breaks any lookup by name.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsCustPricelist"
        Me.tabletblCustPricelist = New tblCustPricelistDataTable()
        MyBase.Tables.Add(Me.tabletblCustPricelist)
    End Sub

    Public Class tblCustPricelistDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCustPricelistRow)

        Private columnPartNumber As Global.System.Data.DataColumn

        Private columnDescription As Global.System.Data.DataColumn

        Private columnCategory As Global.System.Data.DataColumn

        Private columnPrice As Global.System.Data.DataColumn

        Private columnSellUnit As Global.System.Data.DataColumn

        Private columnDiscount As Global.System.Data.DataColumn

        Private columnUnit As Global.System.Data.DataColumn

        Private columnPriceStockUnit As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblCustPricelist"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' MyBase.Clone makes the copy through CreateInstance and copies the schema but no rows.
        ''' InitVars then rebinds the column fields to the copy's own columns by name, so the
        ''' clone's fields refer to its own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCustPricelistDataTable = CType(MyBase.Clone,tblCustPricelistDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCustPricelistDataTable()
        End Function

        ''' <summary>
        ''' Each column is found by name. The string indexer of Columns gives Nothing for an unknown
        ''' name, so a renamed column leaves its field Nothing instead of failing here.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnPartNumber = MyBase.Columns("PartNumber")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnCategory = MyBase.Columns("Category")
            Me.columnPrice = MyBase.Columns("Price")
            Me.columnSellUnit = MyBase.Columns("SellUnit")
            Me.columnDiscount = MyBase.Columns("Discount")
            Me.columnUnit = MyBase.Columns("Unit")
            Me.columnPriceStockUnit = MyBase.Columns("PriceStockUnit")
        End Sub

        ''' <summary>
        ''' Columns are added in a fixed order and rows are filled by position, so moving or
        ''' inserting a column here shifts every later value. For example, a new column placed
        ''' before Price would receive the price, and Price would get the sell unit. No column sets
        ''' AllowDBNull to False and no key is set, so empty and duplicate rows are accepted.
        ''' </summary>
        Private Sub InitClass()
            Me.columnPartNumber = New Global.System.Data.DataColumn("PartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPartNumber)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnCategory = New Global.System.Data.DataColumn("Category", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategory)
            Me.columnPrice = New Global.System.Data.DataColumn("Price", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrice)
            Me.columnSellUnit = New Global.System.Data.DataColumn("SellUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSellUnit)
            Me.columnDiscount = New Global.System.Data.DataColumn("Discount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiscount)
            Me.columnUnit = New Global.System.Data.DataColumn("Unit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnit)
            Me.columnPriceStockUnit = New Global.System.Data.DataColumn("PriceStockUnit", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriceStockUnit)
        End Sub

        ''' <summary>
        ''' NewRow calls this, so every row the table creates is a tblCustPricelistRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCustPricelistRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to use when it builds arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCustPricelistRow)
        End Function

    End Class

    Public Class tblCustPricelistRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table, taken from Me.Table when the row is built. The cast cannot fail,
        ''' because rows are only built through NewRowFromBuilder of this table.
        ''' </summary>
        Private tabletblCustPricelist As tblCustPricelistDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCustPricelist = CType(Me.Table,tblCustPricelistDataTable)
        End Sub

    End Class

End Class
End Namespace
