Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer sales statements (arCustStatSales): table tblCustomerStat, one row per
''' invoice line in the column order frmRptCustStatSales fills it (customer, description, date,
''' document, reference, item, item description, quantity, price, tax, amount, the five ageing
''' bands, currency, the customer the statement is for); tblPeriodAmt, the band totals and
''' total due; tblCustomers and tblCompany, filled with the customer's row and the company logo.
''' </summary>
Public Class dsCustStatSales
    Inherits System.Data.DataSet

    Public ReadOnly tblCustomerStat As New System.Data.DataTable("tblCustomerStat")
    Public ReadOnly tblPeriodAmt As System.Data.DataTable = dsCustStatements.PeriodTable()
    Public ReadOnly tblCustomers As New StatementCustomersTable
    Public ReadOnly tblCompany As New tblCompanyDataTable

    Public Sub New()
        Me.DataSetName = "dsCustStatSales"
        For Each strName As String In {"CustName", "CustDesc"}
            tblCustomerStat.Columns.Add(strName, GetType(String))
        Next
        tblCustomerStat.Columns.Add("Date", GetType(Date))
        For Each strName As String In {"DocNumber", "Reference", "InvItem", "Description"}
            tblCustomerStat.Columns.Add(strName, GetType(String))
        Next
        For Each strName As String In {"Qty", "PriceEach", "Tax", "AmountTotal", "Current", "Period2", "Period3", "Period4", "Period5"}
            tblCustomerStat.Columns.Add(strName, GetType(Decimal))
        Next
        tblCustomerStat.Columns.Add("Currency", GetType(String))
        tblCustomerStat.Columns.Add("strParentCust", GetType(String))
        Me.Tables.AddRange({tblCustomerStat, tblPeriodAmt, tblCustomers, tblCompany})
    End Sub

    ''' <summary>The company row (logo) filled from the database; its rows are tblCompanyRow.</summary>
    Public Class tblCompanyDataTable
        Inherits System.Data.TypedTableBase(Of tblCompanyRow)

        Public Sub New()
            Me.TableName = "tblCompany"
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New tblCompanyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(tblCompanyRow)
        End Function
    End Class

    Public Class tblCompanyRow
        Inherits System.Data.DataRow

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class

''' <summary>
''' A statement's customer table, filled from the database with the customer's row; the statement
''' reports read its address and terms through the row's properties.
''' </summary>
Public Class StatementCustomersTable
    Inherits System.Data.TypedTableBase(Of StatementCustomerRow)

    Public Sub New()
        Me.TableName = "tblCustomers"
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As StatementCustomerRow
        Get
            Return CType(Me.Rows(index), StatementCustomerRow)
        End Get
    End Property

    Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
        Return New StatementCustomerRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(StatementCustomerRow)
    End Function
End Class

Public Class StatementCustomerRow
    Inherits System.Data.DataRow

    Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
        MyBase.New(rb)
    End Sub

    Public ReadOnly Property strCustDesc As String
        Get
            Return CStr(Me("strCustDesc"))
        End Get
    End Property

    Public ReadOnly Property strStreet1 As String
        Get
            Return CStr(Me("strStreet1"))
        End Get
    End Property

    Public ReadOnly Property strStreet2 As String
        Get
            Return CStr(Me("strStreet2"))
        End Get
    End Property

    Public ReadOnly Property strCity As String
        Get
            Return CStr(Me("strCity"))
        End Get
    End Property

    Public ReadOnly Property strProvince As String
        Get
            Return CStr(Me("strProvince"))
        End Get
    End Property

    Public ReadOnly Property strPostal As String
        Get
            Return CStr(Me("strPostal"))
        End Get
    End Property

    Public ReadOnly Property strTerm As String
        Get
            Return CStr(Me("strTerm"))
        End Get
    End Property
End Class
End Namespace
