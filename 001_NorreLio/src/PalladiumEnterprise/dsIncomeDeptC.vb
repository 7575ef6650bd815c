Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the departmental income statement in columns (the page report arIncomeDeptC, which
''' takes tblIncome through LocateDataSource): table tblIncome, one row per account and department
''' filled by position by ucRptListIncomeDeptC and frmRptIncomeDeptC (account type, account number
''' and description, department, balance, account number alone, which the segment filter reads as
''' AccountNumber, department number, section code); ucRptListIncomeDeptC counts the departments
''' through the rows' DepartmentNumber. tblSubAcctDetails holds the sub-account segments the
''' segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsIncomeDeptC
    Inherits System.Data.DataSet

    Private ReadOnly _tblIncome As tblIncomeDataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsIncomeDeptC"
        _tblIncome = New tblIncomeDataTable()
        With _tblIncome.Columns
            .Add("Type", GetType(Integer))
            .Add("Account", GetType(String))
            .Add("Department", GetType(String))
            .Add("Balance", GetType(Decimal))
            .Add("AccountNumber", GetType(String))
            .Add("DepartmentNumber", GetType(Integer))
            .Add("GroupSeq", GetType(Integer))
        End With
        Me.Tables.Add(_tblIncome)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblIncome As tblIncomeDataTable
        Get
            Return _tblIncome
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property

    ''' <summary>tblIncome, whose rows are tblIncomeRow.</summary>
    Public Class tblIncomeDataTable
        Inherits System.Data.TypedTableBase(Of tblIncomeRow)

        Public Sub New()
            Me.TableName = "tblIncome"
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New tblIncomeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(tblIncomeRow)
        End Function
    End Class

    ''' <summary>A row of tblIncome.</summary>
    Public Class tblIncomeRow
        Inherits System.Data.DataRow

        Friend Sub New(builder As System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public ReadOnly Property DepartmentNumber As Integer
            Get
                Return CInt(Me("DepartmentNumber"))
            End Get
        End Property
    End Class
End Class
End Namespace
