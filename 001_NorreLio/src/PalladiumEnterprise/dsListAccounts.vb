' Creates a table from a nested DataTable subclass, gives it forty-seven columns in a fixed order,
' adds it to the set and exposes it through a property typed as that subclass. Callers add rows
' through AddtblAccountsRow, which places values in columns by position alone, so the column list
' here and the callers' argument order must change together.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the chart of accounts report (arListAccounts): table tblAccounts with the fields
''' the report binds and groups on (SPRptListAccountsLoadQuery_1's columns, in its order);
''' frmRptListAccounts fills it from tblAccounts or tblAccountsLY, ucrptListAccounts row by row.
''' </summary>
Public Class dsListAccounts
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Typed as the nested class rather than DataTable so that the row adder can be reached;
    ''' assigned once, in the constructor.
    ''' </summary>
    Private ReadOnly _tblAccounts As tblAccountsDataTable

    Public Sub New()
        Me.DataSetName = "dsListAccounts"
        ' The subclass constructor only names the table, so it has no columns until the lines
        ' below add them.
        _tblAccounts = New tblAccountsDataTable()
        ' Despite its int prefix this column holds strings, so sorting or comparing on it is
        ' textual: "100" orders before "20".
        _tblAccounts.Columns.Add("intGLNumber", GetType(String))
        _tblAccounts.Columns.Add("strDesc", GetType(String))
        _tblAccounts.Columns.Add("intAccType", GetType(Integer))
        _tblAccounts.Columns.Add("intGroupCode", GetType(Integer))
        _tblAccounts.Columns.Add("intAccClass", GetType(Integer))
        _tblAccounts.Columns.Add("bitInactive", GetType(Boolean))
        _tblAccounts.Columns.Add("decOpenBalance", GetType(Decimal))
        _tblAccounts.Columns.Add("decBalance", GetType(Decimal))
        _tblAccounts.Columns.Add("decLYOpenBalance", GetType(Decimal))
        _tblAccounts.Columns.Add("decLYEndBalance", GetType(Decimal))
        _tblAccounts.Columns.Add("bitBank", GetType(Boolean))
        _tblAccounts.Columns.Add("bitRecon", GetType(Boolean))
        _tblAccounts.Columns.Add("bitInventory", GetType(Boolean))
        _tblAccounts.Columns.Add("bitBudget", GetType(Boolean))
        _tblAccounts.Columns.Add("bitUsed", GetType(Boolean))
        _tblAccounts.Columns.Add("bitUsedLY", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkREarnings", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkCEarnings", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkAP", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkPurDisc", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkAR", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkSalesDisc", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkAssCosts", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkAdjWriteOff", GetType(Boolean))
        _tblAccounts.Columns.Add("bitIsLinkedAccount", GetType(Boolean))
        _tblAccounts.Columns.Add("bitDefBank", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkDeposit", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkPrePay", GetType(Boolean))
        _tblAccounts.Columns.Add("strField1", GetType(String))
        _tblAccounts.Columns.Add("strField2", GetType(String))
        _tblAccounts.Columns.Add("strField3", GetType(String))
        _tblAccounts.Columns.Add("strField4", GetType(String))
        _tblAccounts.Columns.Add("strField5", GetType(String))
        _tblAccounts.Columns.Add("strField6", GetType(String))
        _tblAccounts.Columns.Add("bitLinkExc", GetType(Boolean))
        _tblAccounts.Columns.Add("bitAllowCenters", GetType(Boolean))
        _tblAccounts.Columns.Add("intCheqNumber", GetType(Integer))
        _tblAccounts.Columns.Add("strCurrency", GetType(String))
        _tblAccounts.Columns.Add("decOpenBalanceF", GetType(Decimal))
        _tblAccounts.Columns.Add("decBalanceF", GetType(Decimal))
        _tblAccounts.Columns.Add("decLYOpenBalanceF", GetType(Decimal))
        _tblAccounts.Columns.Add("decLYEndBalanceF", GetType(Decimal))
        _tblAccounts.Columns.Add("bitLinkGRV", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkAddCost", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkDelAdvice", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkWIP", GetType(Boolean))
        _tblAccounts.Columns.Add("bitLinkManStandardCost", GetType(Boolean))
        Me.Tables.Add(_tblAccounts)
    End Sub

    ''' <summary>
    ''' Returns the same instance on every call, so rows added through it are the set's own rows.
    ''' </summary>
    Public ReadOnly Property tblAccounts As tblAccountsDataTable
        Get
            Return _tblAccounts
        End Get
    End Property

    ''' <summary>tblAccounts with the row adder ucrptListAccounts calls (values in column order).</summary>
    Public Class tblAccountsDataTable
        Inherits System.Data.DataTable

        Public Sub New()
            ' Passing the name to the base keeps the table's name as tblAccounts, the name under
            ' which the set's Tables collection finds it.
            MyBase.New("tblAccounts")
        End Sub

        Public Function AddtblAccountsRow(ParamArray values() As Object) As System.Data.DataRow
            ' Rows.Add creates a row, assigns the values to columns by index and appends the row.
            ' Missing trailing values stay DBNull, and more values than columns raise
            ' ArgumentException. For example, AddtblAccountsRow("1000", "Bank", 1) fills
            ' intGLNumber, strDesc and intAccType and leaves the other 44 columns null.
            Return Me.Rows.Add(values)
        End Function
    End Class
End Class
End Namespace
