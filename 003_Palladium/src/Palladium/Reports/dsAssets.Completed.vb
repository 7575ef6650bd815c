' Members of the typed data set dsAssets that none of its chunks declare (the data set class, the
' tables' constructors, columns and row classes, the row-change events), written in the
' generator's form from the columns the chunks' InitClass methods and the reports name.
Namespace Palladium.Reports
Partial Public Class dsAssets
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' These four fields are set by InitClass for a new data set. InitVars sets them again from the
    ''' tables found in Tables, so they mirror that collection.
    ''' </summary>
    Private tabletblAssets As tblAssetsDataTable

    Private tabletblAssetRepairs As tblAssetRepairsDataTable

    Private tabletblDepreciationHistory As tblDepreciationHistoryDataTable

    Private tabletblCoOptsN As tblCoOptsNDataTable

    ''' <summary>
    ''' A new dsAssets comes out with tblAssets, tblAssetRepairs, tblDepreciationHistory and
    ''' tblCoOptsN present and empty, built by InitClass inside BeginInit and EndInit.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property tblAssets() As tblAssetsDataTable
        Get
            Return Me.tabletblAssets
        End Get
    End Property

    ''' <summary>
    ''' Like the other three table properties, this is read-only and returns the object held in
    ''' Tables. Code that fills the table and a report bound to it by name therefore see the same
    ''' rows.
    ''' </summary>
    Public ReadOnly Property tblAssetRepairs() As tblAssetRepairsDataTable
        Get
            Return Me.tabletblAssetRepairs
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
    ''' Tables land at indexes 0 to 3 in the order tblAssets, tblAssetRepairs,
    ''' tblDepreciationHistory, tblCoOptsN. Each is fully built by its own constructor before
    ''' Tables.Add.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsAssets"
        Me.tabletblAssets = New tblAssetsDataTable()
        MyBase.Tables.Add(Me.tabletblAssets)
        Me.tabletblAssetRepairs = New tblAssetRepairsDataTable()
        MyBase.Tables.Add(Me.tabletblAssetRepairs)
        Me.tabletblDepreciationHistory = New tblDepreciationHistoryDataTable()
        MyBase.Tables.Add(Me.tabletblDepreciationHistory)
        Me.tabletblCoOptsN = New tblCoOptsNDataTable()
        MyBase.Tables.Add(Me.tabletblCoOptsN)
    End Sub

    ''' <summary>
    ''' Re-reads each table field from Tables by name, then has that table rebind its own column
    ''' fields. A name missing from Tables leaves the field Nothing and skips that table. A table of
    ''' that name that is not the typed class makes CType throw InvalidCastException.
    ''' </summary>
    Friend Sub InitVars()
        Me.tabletblAssets = CType(MyBase.Tables("tblAssets"),tblAssetsDataTable)
        If (Not (Me.tabletblAssets) Is Nothing) Then
            Me.tabletblAssets.InitVars
        End If
        Me.tabletblAssetRepairs = CType(MyBase.Tables("tblAssetRepairs"),tblAssetRepairsDataTable)
        If (Not (Me.tabletblAssetRepairs) Is Nothing) Then
            Me.tabletblAssetRepairs.InitVars
        End If
        Me.tabletblDepreciationHistory = CType(MyBase.Tables("tblDepreciationHistory"),tblDepreciationHistoryDataTable)
        If (Not (Me.tabletblDepreciationHistory) Is Nothing) Then
            Me.tabletblDepreciationHistory.InitVars
        End If
        Me.tabletblCoOptsN = CType(MyBase.Tables("tblCoOptsN"),tblCoOptsNDataTable)
        If (Not (Me.tabletblCoOptsN) Is Nothing) Then
            Me.tabletblCoOptsN.InitVars
        End If
    End Sub

    ''' <summary>
    ''' These are the handler types for the typed row events. Each handler receives the sending
    ''' table and a RowChangeEvent whose Row is already cast to the table's row class.
    ''' </summary>
    Public Delegate Sub tblAssetsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblAssetsRowChangeEvent)

    Public Delegate Sub tblAssetRepairsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblAssetRepairsRowChangeEvent)

    Public Delegate Sub tblDepreciationHistoryRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDepreciationHistoryRowChangeEvent)

    Public Delegate Sub tblCoOptsNRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCoOptsNRowChangeEvent)

    Partial Public Class tblAssetsDataTable

        ''' <summary>
        ''' Each column field caches a DataColumn of tblAssets. The serialization constructor fills
        ''' them through InitVars, and the properties below hand them out so callers can index rows
        ''' by column object instead of by name.
        ''' </summary>
        Private columnstrAssetCode As Global.System.Data.DataColumn

        Private columnstrAssetDesc As Global.System.Data.DataColumn

        Private columnstrAssetTypeCode As Global.System.Data.DataColumn

        Private columnuidCenterID As Global.System.Data.DataColumn

        Private columnstrProjNumber As Global.System.Data.DataColumn

        Private columndecQuantity As Global.System.Data.DataColumn

        Private columndteDepreciateFrom As Global.System.Data.DataColumn

        Private columnstrSerialNumber As Global.System.Data.DataColumn

        Private columnstrTagNumber As Global.System.Data.DataColumn

        Private columndteDisposalDate As Global.System.Data.DataColumn

        Private columnstrDisposalCode As Global.System.Data.DataColumn

        Private columndecDisposalAmount As Global.System.Data.DataColumn

        Private columnstrVendNumber As Global.System.Data.DataColumn

        Private columndtePurchaseDate As Global.System.Data.DataColumn

        Private columnstrFinanceMethod As Global.System.Data.DataColumn

        Private columndecIntRate As Global.System.Data.DataColumn

        Private columnintPeriod As Global.System.Data.DataColumn

        Private columnstrAccNumber As Global.System.Data.DataColumn

        Private columnstrCapexOrder As Global.System.Data.DataColumn

        Private columndecPurchasePrice As Global.System.Data.DataColumn

        Private columndecResidualValue As Global.System.Data.DataColumn

        Private columndecInsuredValue As Global.System.Data.DataColumn

        Private columndecSalvageValue As Global.System.Data.DataColumn

        Private columndecReplacementValue As Global.System.Data.DataColumn

        Private columndecDepreciableValue As Global.System.Data.DataColumn

        Private columndteLastDeprecationDate As Global.System.Data.DataColumn

        Private columndecRemainingValue As Global.System.Data.DataColumn

        ''' <summary>
        ''' strField1 to strField12 are twelve columns named only by number, and nothing in this
        ''' class gives any of them a meaning.
        ''' </summary>
        Private columnstrField1 As Global.System.Data.DataColumn

        Private columnstrField2 As Global.System.Data.DataColumn

        Private columnstrField3 As Global.System.Data.DataColumn

        Private columnstrField4 As Global.System.Data.DataColumn

        Private columnstrField5 As Global.System.Data.DataColumn

        Private columnstrField6 As Global.System.Data.DataColumn

        Private columnstrField7 As Global.System.Data.DataColumn

        Private columnstrField8 As Global.System.Data.DataColumn

        Private columnstrField9 As Global.System.Data.DataColumn

        Private columnstrField10 As Global.System.Data.DataColumn

        Private columnstrField11 As Global.System.Data.DataColumn

        Private columnstrField12 As Global.System.Data.DataColumn

        Private columnstrNotes As Global.System.Data.DataColumn

        Private columnbitInactive As Global.System.Data.DataColumn

        Private columnbitIsSubAsset As Global.System.Data.DataColumn

        Private columnlngJourID As Global.System.Data.DataColumn

        ''' <summary>
        ''' The table name tblAssets is what report bindings and DataSet.Merge match on, so it must
        ''' not change.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblAssets"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies only the table-level settings of another table, not its columns or rows.
        ''' CaseSensitive, Locale and Namespace are set only where they differ from the source
        ''' table's data set, so settings the source inherited stay inherited here. The source table
        ''' must belong to a DataSet, since table.DataSet is read for each comparison.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name through ToString, so two CultureInfo objects
            ' for the same culture count as equal.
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
        ''' Runs when the table is deserialized. The base constructor restores columns and rows from
        ''' info, and InitVars then points the column fields at the restored columns by name,
        ''' because InitClass does not run on this path.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Each column property returns the cached field. It is Nothing when the table was built
        ''' without that column or when InitVars found no column of that name.
        ''' </summary>
        Public ReadOnly Property strAssetCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAssetCode
            End Get
        End Property

        Public ReadOnly Property strAssetDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAssetDesc
            End Get
        End Property

        Public ReadOnly Property strAssetTypeCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAssetTypeCode
            End Get
        End Property

        Public ReadOnly Property uidCenterIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuidCenterID
            End Get
        End Property

        Public ReadOnly Property strProjNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProjNumber
            End Get
        End Property

        Public ReadOnly Property decQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecQuantity
            End Get
        End Property

        Public ReadOnly Property dteDepreciateFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteDepreciateFrom
            End Get
        End Property

        Public ReadOnly Property strSerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSerialNumber
            End Get
        End Property

        Public ReadOnly Property strTagNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTagNumber
            End Get
        End Property

        Public ReadOnly Property dteDisposalDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteDisposalDate
            End Get
        End Property

        Public ReadOnly Property strDisposalCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDisposalCode
            End Get
        End Property

        Public ReadOnly Property decDisposalAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDisposalAmount
            End Get
        End Property

        Public ReadOnly Property strVendNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVendNumber
            End Get
        End Property

        Public ReadOnly Property dtePurchaseDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndtePurchaseDate
            End Get
        End Property

        Public ReadOnly Property strFinanceMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrFinanceMethod
            End Get
        End Property

        Public ReadOnly Property decIntRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecIntRate
            End Get
        End Property

        Public ReadOnly Property intPeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintPeriod
            End Get
        End Property

        Public ReadOnly Property strAccNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAccNumber
            End Get
        End Property

        Public ReadOnly Property strCapexOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCapexOrder
            End Get
        End Property

        Public ReadOnly Property decPurchasePriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPurchasePrice
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Event data for tblAssets row events. Row is the typed row, and Action is the DataRowAction
    ''' reported by the base table, such as Add, Change, Delete or Commit.
    ''' </summary>
    Public Class tblAssetsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblAssetsRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Both values are fixed at construction, and the properties below only read them.
        ''' </summary>
        Public Sub New(ByVal row As tblAssetsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblAssetsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblAssetRepairsRow
        Inherits Global.System.Data.DataRow

        Private tabletblAssetRepairs As tblAssetRepairsDataTable

        ''' <summary>
        ''' As in the other row classes, the row keeps a typed reference, taken from Me.Table, to
        ''' the tblAssetRepairsDataTable that built it.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblAssetRepairs = CType(Me.Table,tblAssetRepairsDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Same shape as tblAssetsRowChangeEvent, carrying a tblAssetRepairsRow.
    ''' </summary>
    Public Class tblAssetRepairsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblAssetRepairsRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblAssetRepairsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblAssetRepairsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblDepreciationHistoryDataTable

        ''' <summary>
        ''' This parameterless constructor is the one CreateInstance uses, so Clone starts from a
        ''' table whose columns InitClass has already built.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDepreciationHistory"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Performs the same table-level copy as the tblAssets constructor of this form. It needs
        ''' table.DataSet to be set and copies no columns or rows.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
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
        ''' Restores schema and rows from serialized data, then rebinds the column fields by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property strAssetCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAssetCode
            End Get
        End Property

        ''' <summary>
        ''' Count is the number of rows in Rows, including rows marked Deleted until changes are
        ''' accepted. Browsable(False) keeps it out of designer property grids.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the row at index in Rows, cast to the typed row. An index outside 0 to Count - 1
        ''' throws IndexOutOfRangeException.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblDepreciationHistoryRow
            Get
                Return CType(Me.Rows(index),tblDepreciationHistoryRow)
            End Get
        End Property

        ''' <summary>
        ''' The row must come from NewtblDepreciationHistoryRow on this table and must not yet be
        ''' added. Rows.Add throws for a row that is already in a table or was created by another
        ''' table.
        ''' </summary>
        Public Overloads Sub AddtblDepreciationHistoryRow(ByVal row As tblDepreciationHistoryRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' InitVars rebinds the copy's column fields to the copy's own columns, which the base
        ''' Clone builds through CreateInstance.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblDepreciationHistoryDataTable = CType(MyBase.Clone,tblDepreciationHistoryDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDepreciationHistoryDataTable()
        End Function

        ''' <summary>
        ''' Missing columns leave their fields Nothing without error. The dsAssets InitVars calls
        ''' this after it re-reads the table from Tables.
        ''' </summary>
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
        ''' Builds the same eight columns, with the same names, types and order, as
        ''' tblDepreciationHistory in dsAssetDepreciation, including the name strAsetDesc. Rows
        ''' copied between the two tables therefore line up by name and ordinal.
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

        ''' <summary>
        ''' The new row is detached, with every column DBNull, until it is added through
        ''' AddtblDepreciationHistoryRow or Rows.Add.
        ''' </summary>
        Public Function NewtblDepreciationHistoryRow() As tblDepreciationHistoryRow
            Return CType(Me.NewRow,tblDepreciationHistoryRow)
        End Function

        ''' <summary>
        ''' Every row created for this table, whether by NewRow, loading or merging, comes out as a
        ''' tblDepreciationHistoryRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDepreciationHistoryRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDepreciationHistoryRow)
        End Function

        ''' <summary>
        ''' The base handler runs first and raises the untyped RowChanged event. The typed event
        ''' follows, with the same action and the row cast to tblDepreciationHistoryRow.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblDepreciationHistoryRowChanged(Me, New tblDepreciationHistoryRowChangeEvent(CType(e.Row,tblDepreciationHistoryRow), e.Action))
        End Sub

        ''' <summary>
        ''' Changing fires before the change is applied. An exception thrown by a handler
        ''' propagates, and the change is not made.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblDepreciationHistoryRowChanging(Me, New tblDepreciationHistoryRowChangeEvent(CType(e.Row,tblDepreciationHistoryRow), e.Action))
        End Sub

        ''' <summary>
        ''' When Deleted is raised, the row's current values can no longer be read. A handler that
        ''' needs them must ask for DataRowVersion.Original, which exists only for a row that was
        ''' present before the last AcceptChanges.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblDepreciationHistoryRowDeleted(Me, New tblDepreciationHistoryRowChangeEvent(CType(e.Row,tblDepreciationHistoryRow), e.Action))
        End Sub

        ''' <summary>
        ''' Deleting fires before the row is marked deleted, and a handler that throws stops the
        ''' delete.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblDepreciationHistoryRowDeleting(Me, New tblDepreciationHistoryRowChangeEvent(CType(e.Row,tblDepreciationHistoryRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table at once instead of marking it Deleted, so no
        ''' deleted row remains for a later save to act on.
        ''' </summary>
        Public Sub RemovetblDepreciationHistoryRow(ByVal row As tblDepreciationHistoryRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblDepreciationHistoryRow
        Inherits Global.System.Data.DataRow

        Private tabletblDepreciationHistory As tblDepreciationHistoryDataTable

        ''' <summary>
        ''' Keeps a typed reference to the history table that built the row.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDepreciationHistory = CType(Me.Table,tblDepreciationHistoryDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Row is the affected typed row, and Action is the DataRowAction the base table reported.
    ''' </summary>
    Public Class tblDepreciationHistoryRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblDepreciationHistoryRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblDepreciationHistoryRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblDepreciationHistoryRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblCoOptsNDataTable

        ''' <summary>
        ''' Runs InitClass between BeginInit and EndInit, so a new tblCoOptsN table has its columns
        ''' before it is added to a data set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCoOptsN"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Performs the same table-level copy as the other two tables of this form, and likewise
        ''' needs table.DataSet to be set.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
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
        ''' On deserialization the base restores schema and rows, and InitVars then rebinds the
        ''' column fields by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Row count, including rows marked Deleted; hidden from designer property grids.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the row at index as a tblCoOptsNRow. An out-of-range index throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCoOptsNRow
            Get
                Return CType(Me.Rows(index),tblCoOptsNRow)
            End Get
        End Property

    End Class

    Partial Public Class tblCoOptsNRow
        Inherits Global.System.Data.DataRow

        Private tabletblCoOptsN As tblCoOptsNDataTable

        ''' <summary>
        ''' Links the row to its owning tblCoOptsN table through Me.Table.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCoOptsN = CType(Me.Table,tblCoOptsNDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event data for tblCoOptsN row events, with the same shape as the other RowChangeEvent
    ''' classes: the typed row plus the DataRowAction.
    ''' </summary>
    Public Class tblCoOptsNRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCoOptsNRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Row and Action are set once here and only read afterwards.
        ''' </summary>
        Public Sub New(ByVal row As tblCoOptsNRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCoOptsNRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
End Namespace
