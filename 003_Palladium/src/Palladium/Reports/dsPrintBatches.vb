' Typed data set dsPrintBatches, read by arPrintBatches (DataMember tblBatch); the warehouse print view models fill it by position:
' document, date, required date, user, name, reference.
Namespace Palladium.Reports
Public Class dsPrintBatches
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The one table this set owns; it is created once in InitClass and returned unchanged by
    ''' tblBatch, so code that fills the property and code that reads Tables see the same instance.
    ''' </summary>
    Private tabletblBatch As tblBatchDataTable

    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit bracket InitClass, so the set stays in its initializing state
        ' while its table is built and added.
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property tblBatch() As tblBatchDataTable
        Get
            Return Me.tabletblBatch
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "dsPrintBatches"
        Me.tabletblBatch = New tblBatchDataTable()
        ' Adding the table to Tables is what makes it reachable by name and index; without this,
        ' the property would return a table that no reader of the set could find.
        MyBase.Tables.Add(Me.tabletblBatch)
    End Sub

    Public Class tblBatchDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblBatchRow)

        Private columnDocument As Global.System.Data.DataColumn

        Private columnDate As Global.System.Data.DataColumn

        Private columnRequired As Global.System.Data.DataColumn

        Private columnUser As Global.System.Data.DataColumn

        Private columnName As Global.System.Data.DataColumn

        Private columnReference As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblBatch"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' The base clone builds a new tblBatchDataTable through CreateInstance; InitVars then
        ''' re-reads its column fields by name, so they point at the clone's columns rather than
        ''' this table's.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblBatchDataTable = CType(MyBase.Clone,tblBatchDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblBatchDataTable()
        End Function

        ''' <summary>
        ''' Each lookup uses the name InitClass gives the column; renaming a column in only one of
        ''' the two places leaves the matching field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnDocument = MyBase.Columns("Document")
            Me.columnDate = MyBase.Columns("Date")
            Me.columnRequired = MyBase.Columns("Required")
            Me.columnUser = MyBase.Columns("User")
            Me.columnName = MyBase.Columns("Name")
            Me.columnReference = MyBase.Columns("Reference")
        End Sub

        Private Sub InitClass()
            ' Every column is a String, so dates arrive as already formatted text. The add order
            ' sets the positions: an ItemArray of six values puts index 1 in Date and index 5 in
            ' Reference.
            Me.columnDocument = New Global.System.Data.DataColumn("Document", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocument)
            Me.columnDate = New Global.System.Data.DataColumn("Date", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate)
            Me.columnRequired = New Global.System.Data.DataColumn("Required", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRequired)
            Me.columnUser = New Global.System.Data.DataColumn("User", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUser)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnReference = New Global.System.Data.DataColumn("Reference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReference)
        End Sub

        ''' <summary>
        ''' NewRow gets its rows from here, so each row is a tblBatchRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblBatchRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblBatchRow)
        End Function

    End Class

    Public Class tblBatchRow
        Inherits Global.System.Data.DataRow

        Private tabletblBatch As tblBatchDataTable

        ''' <summary>
        ''' Only the table's row builder can call this Friend constructor, and the cast holds
        ''' because the builder belongs to a tblBatchDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblBatch = CType(Me.Table,tblBatchDataTable)
        End Sub

    End Class

End Class
End Namespace
