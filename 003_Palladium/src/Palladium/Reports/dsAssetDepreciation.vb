' Typed data set dsAssetDepreciation, read by arAssetDepreciationOnDate (DataMember tblAssets, one row per asset type) and its sub-report,
' which reads tblDepreciationHistory and the method names in tblCoOptsN; RunDepreciationViewModel
' merges its query results into it, keeping only these columns.
Namespace Palladium.Reports
''' <summary>
''' Nothing here declares relations, keys or constraints between the three tables. They are filled
''' and cleared independently, and a tblDepreciationHistory row whose strAssetCode matches no
''' tblAssets row is accepted.
''' </summary>
Public Class dsAssetDepreciation
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Each table field holds the same object that InitClass adds to Tables, so the typed property
    ''' and a lookup such as Tables("tblAssets") return one and the same table.
    ''' </summary>
    Private tabletblAssets As tblAssetsDataTable

    Private tabletblDepreciationHistory As tblDepreciationHistoryDataTable

    Private tabletblCoOptsN As tblCoOptsNDataTable

    ''' <summary>
    ''' InitClass runs between BeginInit and EndInit, so building the tables counts as one
    ''' initialisation. Every new instance therefore starts with all three tables present and empty,
    ''' and callers only add rows.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Read-only, so callers can fill, clear or bind the table but cannot replace it. This keeps
    ''' the field and the Tables entry in step.
    ''' </summary>
    Public ReadOnly Property tblAssets() As tblAssetsDataTable
        Get
            Return Me.tabletblAssets
        End Get
    End Property

    Public ReadOnly Property tblDepreciationHistory() As tblDepreciationHistoryDataTable
        Get
            Return Me.tabletblDepreciationHistory
        End Get
    End Property

    Public ReadOnly Property tblCoOptsN() As tblCoOptsNDataTable
        Get
            Return Me.tabletblCoOptsN
        End Get
    End Property

    ''' <summary>
    ''' Tables are added in the order tblAssets, tblDepreciationHistory, tblCoOptsN, so Tables(0),
    ''' Tables(1) and Tables(2) are those three. Each table's own constructor has already built its
    ''' columns before the table joins the set.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsAssetDepreciation"
        Me.tabletblAssets = New tblAssetsDataTable()
        MyBase.Tables.Add(Me.tabletblAssets)
        Me.tabletblDepreciationHistory = New tblDepreciationHistoryDataTable()
        MyBase.Tables.Add(Me.tabletblDepreciationHistory)
        Me.tabletblCoOptsN = New tblCoOptsNDataTable()
        MyBase.Tables.Add(Me.tabletblCoOptsN)
    End Sub

    ''' <summary>
    ''' Deriving from TypedTableBase(Of tblAssetsRow) lets code enumerate the table as tblAssetsRow
    ''' values, for example in a LINQ query, without casting. The table offers no typed Count,
    ''' indexer or add method, so rows go in through NewRow and Rows.Add.
    ''' </summary>
    Public Class tblAssetsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblAssetsRow)

        ''' <summary>
        ''' The column fields are private and no property hands them out. InitClass sets them when
        ''' the table is built, and InitVars sets them again on a copy.
        ''' </summary>
        Private columnstrAssetType As Global.System.Data.DataColumn

        Private columnstrAssetCode As Global.System.Data.DataColumn

        Private columnstrAssetDesc As Global.System.Data.DataColumn

        Private columndecQuantity As Global.System.Data.DataColumn

        Private columndteDepreciateFrom As Global.System.Data.DataColumn

        Private columndecPurchasePrice As Global.System.Data.DataColumn

        Private columndecSalvageValue As Global.System.Data.DataColumn

        Private columndecReplacementValue As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName must stay "tblAssets" because the report's DataMember names it and
        ''' DataSet.Merge pairs incoming tables with this one by name. Under any other name, merged
        ''' rows would not land in this table.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblAssets"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' The base Clone copies the schema, without rows, into a new instance made by
        ''' CreateInstance. InitVars then points the copy's column fields at the columns found by
        ''' name in the copy's own Columns, so they never refer to this table's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblAssetsDataTable = CType(MyBase.Clone,tblAssetsDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Returning a new tblAssetsDataTable here is what makes the CType in Clone succeed;
        ''' returning a plain DataTable would make that cast throw.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblAssetsDataTable()
        End Function

        ''' <summary>
        ''' Columns(name) gives Nothing for a name the table lacks. A column removed or renamed
        ''' after construction therefore leaves its field Nothing instead of raising an error here.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnstrAssetType = MyBase.Columns("strAssetType")
            Me.columnstrAssetCode = MyBase.Columns("strAssetCode")
            Me.columnstrAssetDesc = MyBase.Columns("strAssetDesc")
            Me.columndecQuantity = MyBase.Columns("decQuantity")
            Me.columndteDepreciateFrom = MyBase.Columns("dteDepreciateFrom")
            Me.columndecPurchasePrice = MyBase.Columns("decPurchasePrice")
            Me.columndecSalvageValue = MyBase.Columns("decSalvageValue")
            Me.columndecReplacementValue = MyBase.Columns("decReplacementValue")
        End Sub

        ''' <summary>
        ''' The order of the Add calls fixes each column's ordinal, from strAssetType at 0 to
        ''' decReplacementValue at 7, which matters to any code that reads by index. Quantities and
        ''' money are Decimal and the start date is Date. Passing Nothing as the expression means
        ''' values are stored, not computed, and Element writes each value as a child element in
        ''' XML.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrAssetType = New Global.System.Data.DataColumn("strAssetType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssetType)
            Me.columnstrAssetCode = New Global.System.Data.DataColumn("strAssetCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssetCode)
            Me.columnstrAssetDesc = New Global.System.Data.DataColumn("strAssetDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssetDesc)
            Me.columndecQuantity = New Global.System.Data.DataColumn("decQuantity", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQuantity)
            Me.columndteDepreciateFrom = New Global.System.Data.DataColumn("dteDepreciateFrom", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteDepreciateFrom)
            Me.columndecPurchasePrice = New Global.System.Data.DataColumn("decPurchasePrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPurchasePrice)
            Me.columndecSalvageValue = New Global.System.Data.DataColumn("decSalvageValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSalvageValue)
            Me.columndecReplacementValue = New Global.System.Data.DataColumn("decReplacementValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecReplacementValue)
        End Sub

        ''' <summary>
        ''' NewRow, and rows loaded or merged into the table, are created through this override, so
        ''' every row the table holds is a tblAssetsRow. GetRowType below names that class to the
        ''' base table.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblAssetsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblAssetsRow)
        End Function

    End Class

    ''' <summary>
    ''' The row class declares no typed column properties, so values are read and set by name or
    ''' index, as in row("decPurchasePrice"). A null cell comes back as DBNull.Value.
    ''' </summary>
    Public Class tblAssetsRow
        Inherits Global.System.Data.DataRow

        Private tabletblAssets As tblAssetsDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is already the building table when the base constructor returns, so the
            ' cast finds a tblAssetsDataTable and the row keeps a typed link to its owner.
            Me.tabletblAssets = CType(Me.Table,tblAssetsDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Follows the same pattern as tblAssetsDataTable, with eight columns. strAssetCode is the only
    ''' column name it shares with tblAssets.
    ''' </summary>
    Public Class tblDepreciationHistoryDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDepreciationHistoryRow)

        Private columnstrAssetCode As Global.System.Data.DataColumn

        Private columndteDepreciationDate As Global.System.Data.DataColumn

        ''' <summary>
        ''' decOtherValue1 to decOtherValue5 are five Decimal columns built the same way, and
        ''' nothing in this class gives any one of them a distinct meaning.
        ''' </summary>
        Private columndecOtherValue1 As Global.System.Data.DataColumn

        Private columndecOtherValue2 As Global.System.Data.DataColumn

        Private columndecOtherValue3 As Global.System.Data.DataColumn

        Private columndecOtherValue4 As Global.System.Data.DataColumn

        Private columndecOtherValue5 As Global.System.Data.DataColumn

        ''' <summary>
        ''' This column is named strAsetDesc, which differs from strAssetDesc in tblAssets. Every
        ''' lookup, binding or merge must use that exact name to reach it.
        ''' </summary>
        Private columnstrAsetDesc As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblDepreciationHistory"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' As in tblAssetsDataTable.Clone, InitVars rebinds the copy's column fields to the
            ' copy's own columns.
            Dim cln As tblDepreciationHistoryDataTable = CType(MyBase.Clone,tblDepreciationHistoryDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDepreciationHistoryDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnstrAssetCode = MyBase.Columns("strAssetCode")
            Me.columndteDepreciationDate = MyBase.Columns("dteDepreciationDate")
            Me.columndecOtherValue1 = MyBase.Columns("decOtherValue1")
            Me.columndecOtherValue2 = MyBase.Columns("decOtherValue2")
            Me.columndecOtherValue3 = MyBase.Columns("decOtherValue3")
            Me.columndecOtherValue4 = MyBase.Columns("decOtherValue4")
            Me.columndecOtherValue5 = MyBase.Columns("decOtherValue5")
            Me.columnstrAsetDesc = MyBase.Columns("strAsetDesc")
        End Sub

        ''' <summary>
        ''' Column ordinals are strAssetCode 0, dteDepreciationDate 1, decOtherValue1 to
        ''' decOtherValue5 at 2 to 6, and strAsetDesc 7.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrAssetCode = New Global.System.Data.DataColumn("strAssetCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssetCode)
            Me.columndteDepreciationDate = New Global.System.Data.DataColumn("dteDepreciationDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteDepreciationDate)
            Me.columndecOtherValue1 = New Global.System.Data.DataColumn("decOtherValue1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOtherValue1)
            Me.columndecOtherValue2 = New Global.System.Data.DataColumn("decOtherValue2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOtherValue2)
            Me.columndecOtherValue3 = New Global.System.Data.DataColumn("decOtherValue3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOtherValue3)
            Me.columndecOtherValue4 = New Global.System.Data.DataColumn("decOtherValue4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOtherValue4)
            Me.columndecOtherValue5 = New Global.System.Data.DataColumn("decOtherValue5", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOtherValue5)
            Me.columnstrAsetDesc = New Global.System.Data.DataColumn("strAsetDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAsetDesc)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDepreciationHistoryRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDepreciationHistoryRow)
        End Function

    End Class

    Public Class tblDepreciationHistoryRow
        Inherits Global.System.Data.DataRow

        Private tabletblDepreciationHistory As tblDepreciationHistoryDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDepreciationHistory = CType(Me.Table,tblDepreciationHistoryDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' The table has five String columns, strDepreciationMethod1 to strDepreciationMethod5, and no
    ''' key or row limit. Nothing here keeps it to a single row of method names.
    ''' </summary>
    Public Class tblCoOptsNDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCoOptsNRow)

        Private columnstrDepreciationMethod1 As Global.System.Data.DataColumn

        Private columnstrDepreciationMethod2 As Global.System.Data.DataColumn

        Private columnstrDepreciationMethod3 As Global.System.Data.DataColumn

        Private columnstrDepreciationMethod4 As Global.System.Data.DataColumn

        Private columnstrDepreciationMethod5 As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblCoOptsN"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCoOptsNDataTable = CType(MyBase.Clone,tblCoOptsNDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCoOptsNDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnstrDepreciationMethod1 = MyBase.Columns("strDepreciationMethod1")
            Me.columnstrDepreciationMethod2 = MyBase.Columns("strDepreciationMethod2")
            Me.columnstrDepreciationMethod3 = MyBase.Columns("strDepreciationMethod3")
            Me.columnstrDepreciationMethod4 = MyBase.Columns("strDepreciationMethod4")
            Me.columnstrDepreciationMethod5 = MyBase.Columns("strDepreciationMethod5")
        End Sub

        ''' <summary>
        ''' Ordinals follow the method number, so strDepreciationMethod1 is column 0 and
        ''' strDepreciationMethod5 is column 4.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrDepreciationMethod1 = New Global.System.Data.DataColumn("strDepreciationMethod1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod1)
            Me.columnstrDepreciationMethod2 = New Global.System.Data.DataColumn("strDepreciationMethod2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod2)
            Me.columnstrDepreciationMethod3 = New Global.System.Data.DataColumn("strDepreciationMethod3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod3)
            Me.columnstrDepreciationMethod4 = New Global.System.Data.DataColumn("strDepreciationMethod4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod4)
            Me.columnstrDepreciationMethod5 = New Global.System.Data.DataColumn("strDepreciationMethod5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod5)
        End Sub

        ''' <summary>
        ''' As with the other two tables, rows are built as the typed row class, and GetRowType
        ''' reports that class to the base table.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCoOptsNRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCoOptsNRow)
        End Function

    End Class

    Public Class tblCoOptsNRow
        Inherits Global.System.Data.DataRow

        Private tabletblCoOptsN As tblCoOptsNDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCoOptsN = CType(Me.Table,tblCoOptsNDataTable)
        End Sub

    End Class

End Class
End Namespace
