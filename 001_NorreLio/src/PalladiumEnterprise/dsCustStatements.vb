Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer statements (frmRptCustStatements, shown through Crystal): table
''' tblCustomerStat, one row per open transaction line in the column order the statement fills it
''' (customer, description, reference, document, date, transaction and line type, transaction ID,
''' amount, the five ageing bands, sales person, the customer the statement is for, amount due on a
''' payment plan); tblPeriodAmt, the statement's one row of band totals and total due; tblCustomers
''' and tblCompany, filled with the customer's row and the company logo.
''' </summary>
Public Class dsCustStatements
    Inherits System.Data.DataSet

    Public ReadOnly tblCustomerStat As System.Data.DataTable
    Public ReadOnly tblPeriodAmt As System.Data.DataTable
    Public ReadOnly tblCustomers As New StatementCustomersTable
    Public ReadOnly tblCompany As New StatementRowsTable("tblCompany")

    Public Sub New()
        Me.DataSetName = "dsCustStatements"
        tblCustomerStat = StatementTable()
        tblPeriodAmt = PeriodTable()
        Me.Tables.AddRange({tblCustomerStat, tblPeriodAmt, tblCustomers, tblCompany})
    End Sub

    ''' <summary>The statement lines; the balance brought forward statement adds its running balance.</summary>
    Friend Shared Function StatementTable(ParamArray strExtra() As String) As System.Data.DataTable
        Dim tbl As New System.Data.DataTable("tblCustomerStat")
        For Each strName As String In {"CustName", "CustDesc", "Reference", "Document"}
            tbl.Columns.Add(strName, GetType(String))
        Next
        tbl.Columns.Add("Date", GetType(Date))
        tbl.Columns.Add("TransType", GetType(Integer))
        tbl.Columns.Add("TransTypeDT", GetType(Integer))
        tbl.Columns.Add("TransID", GetType(Long))
        For Each strName As String In {"Amount", "Current", "Period2", "Period3", "Period4", "Period5"}
            tbl.Columns.Add(strName, GetType(Decimal))
        Next
        tbl.Columns.Add("SalesPerson", GetType(String))
        tbl.Columns.Add("CustomerID", GetType(String))
        tbl.Columns.Add("AmountDue", GetType(Decimal))
        For Each strName As String In strExtra
            tbl.Columns.Add(strName, GetType(Decimal))
        Next
        Return tbl
    End Function

    Friend Shared Function PeriodTable() As System.Data.DataTable
        Dim tbl As New System.Data.DataTable("tblPeriodAmt")
        For Each strName As String In {"Current", "Period2", "Period3", "Period4", "Period5", "Total"}
            tbl.Columns.Add(strName, GetType(Decimal))
        Next
        Return tbl
    End Function
End Class

''' <summary>
''' Data set of the balance brought forward statements: the same tables as dsCustStatements, whose
''' lines add the running balance (column 17).
''' </summary>
Public Class dsCustStatBBF
    Inherits System.Data.DataSet

    Public ReadOnly tblCustomerStat As System.Data.DataTable = dsCustStatements.StatementTable("Balance")
    Public ReadOnly tblPeriodAmt As System.Data.DataTable = dsCustStatements.PeriodTable()
    Public ReadOnly tblCustomers As New StatementRowsTable("tblCustomers")
    Public ReadOnly tblCompany As New StatementRowsTable("tblCompany")

    Public Sub New()
        Me.DataSetName = "dsCustStatBBF"
        Me.Tables.AddRange({tblCustomerStat, tblPeriodAmt, tblCustomers, tblCompany})
    End Sub
End Class

''' <summary>A statement table filled from the database (its columns come with the rows), whose rows a For Each reads.</summary>
Public Class StatementRowsTable
    Inherits System.Data.TypedTableBase(Of System.Data.DataRow)

    Public Sub New(ByVal strName As String)
        Me.TableName = strName
    End Sub
End Class
End Namespace
