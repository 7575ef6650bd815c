' Typed data set dsPODManagement, read by arPODManagement (DataMember tblPODManagement); ImportPODReportViewModel copies the imported
' rows into it by column name.
Namespace Palladium.Reports
Public Class dsPODManagement
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Holds the only table the data set owns; InitClass creates it once and adds it to Tables, so
    ''' this field and Tables("tblPODManagement") are the same object.
    ''' </summary>
    Private tabletblPODManagement As tblPODManagementDataTable

    ''' <summary>
    ''' The table is created and registered between BeginInit and EndInit, so the data set treats
    ''' building its schema as one initialization step.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Always returns the instance made during construction; callers that add rows here are filling
    ''' the table the data set holds in Tables.
    ''' </summary>
    Public ReadOnly Property tblPODManagement() As tblPODManagementDataTable
        Get
            Return Me.tabletblPODManagement
        End Get
    End Property

    Private Sub InitClass()
        ' The table's own name is set in its constructor, and that name is how the table is found
        ' in Tables and bound by name.
        Me.DataSetName = "dsPODManagement"
        Me.tabletblPODManagement = New tblPODManagementDataTable()
        MyBase.Tables.Add(Me.tabletblPODManagement)
    End Sub

    ''' <summary>
    ''' Every column is a String except Amount, which is a Decimal; rows built by this table come
    ''' out as tblPODManagementRow through NewRowFromBuilder.
    ''' </summary>
    Public Class tblPODManagementDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblPODManagementRow)

        Private columnDocumentType As Global.System.Data.DataColumn

        Private columndteJournalDate As Global.System.Data.DataColumn

        Private columnstrInvDocID As Global.System.Data.DataColumn

        Private columnstrDeliveryAdvice As Global.System.Data.DataColumn

        Private columnstrInvDADoc As Global.System.Data.DataColumn

        Private columnstrCustName As Global.System.Data.DataColumn

        Private columnstrCustDesc As Global.System.Data.DataColumn

        Private columnPODReceived As Global.System.Data.DataColumn

        Private columnAmount As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblPODManagement"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' The base Clone copies the schema into new column objects, so InitVars must rebind the
        ''' private column fields to the clone's own Columns; without it those fields would not
        ''' point at the clone's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblPODManagementDataTable = CType(MyBase.Clone,tblPODManagementDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this when it needs a new table of the same type, for example during
        ''' Clone, so the copy stays a tblPODManagementDataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblPODManagementDataTable()
        End Function

        ''' <summary>
        ''' Looks each column up by its exact name; a name absent from Columns leaves that field
        ''' Nothing rather than throwing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnDocumentType = MyBase.Columns("DocumentType")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnstrDeliveryAdvice = MyBase.Columns("strDeliveryAdvice")
            Me.columnstrInvDADoc = MyBase.Columns("strInvDADoc")
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columnstrCustDesc = MyBase.Columns("strCustDesc")
            Me.columnPODReceived = MyBase.Columns("PODReceived")
            Me.columnAmount = MyBase.Columns("Amount")
        End Sub

        ''' <summary>
        ''' Columns are added in this order, which fixes their ordinals from DocumentType at 0 to
        ''' Amount at 8; the name strings must stay identical to those in InitVars and to the names
        ''' the rows are copied by.
        ''' </summary>
        Private Sub InitClass()
            Me.columnDocumentType = New Global.System.Data.DataColumn("DocumentType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentType)
            ' The journal date is held as text, so sorting or comparing this column compares
            ' strings, not dates.
            Me.columndteJournalDate = New Global.System.Data.DataColumn("dteJournalDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteJournalDate)
            Me.columnstrInvDocID = New Global.System.Data.DataColumn("strInvDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvDocID)
            Me.columnstrDeliveryAdvice = New Global.System.Data.DataColumn("strDeliveryAdvice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDeliveryAdvice)
            Me.columnstrInvDADoc = New Global.System.Data.DataColumn("strInvDADoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvDADoc)
            Me.columnstrCustName = New Global.System.Data.DataColumn("strCustName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustName)
            Me.columnstrCustDesc = New Global.System.Data.DataColumn("strCustDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustDesc)
            Me.columnPODReceived = New Global.System.Data.DataColumn("PODReceived", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPODReceived)
            ' A value stored in Amount must convert to Decimal or the assignment fails; like the
            ' other columns it still accepts DBNull.
            Me.columnAmount = New Global.System.Data.DataColumn("Amount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmount)
        End Sub

        ''' <summary>
        ''' Makes NewRow and the rows loaded into this table instances of the typed row class
        ''' instead of plain DataRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblPODManagementRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblPODManagementRow)
        End Function

    End Class

    Public Class tblPODManagementRow
        Inherits Global.System.Data.DataRow

        Private tabletblPODManagement As tblPODManagementDataTable

        ''' <summary>
        ''' Caches the owning table cast to its typed class; the builder is only supplied from
        ''' NewRowFromBuilder, so Me.Table is already this table type.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPODManagement = CType(Me.Table,tblPODManagementDataTable)
        End Sub

    End Class

End Class
End Namespace
