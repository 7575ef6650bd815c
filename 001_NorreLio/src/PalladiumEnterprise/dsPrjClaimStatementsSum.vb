Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the project claim statement (arPrjClaimStatementsSummary): table tblSalesOrdersSUM
''' with the columns of SPProjClaimStatements that the report binds (project, order, reference,
''' details, date, order total, still open, invoiced, balance); frmRptPrjClaimStatements fills it
''' with a data adapter.
''' </summary>
Public Class dsPrjClaimStatementsSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblSalesOrdersSUM As tblSalesOrdersSUMDataTable

    ''' <summary>The statement's table; Count is its number of rows, as the report's caller reads it.</summary>
    Public Class tblSalesOrdersSUMDataTable
        Inherits System.Data.DataTable

        Public Sub New()
            MyBase.New("tblSalesOrdersSUM")
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
    End Class

    Public Sub New()
        Me.DataSetName = "dsPrjClaimStatementsSum"
        _tblSalesOrdersSUM = New tblSalesOrdersSUMDataTable()
        _tblSalesOrdersSUM.Columns.Add("strProjNumber", GetType(String))
        _tblSalesOrdersSUM.Columns.Add("strDocID", GetType(String))
        _tblSalesOrdersSUM.Columns.Add("strReference", GetType(String))
        _tblSalesOrdersSUM.Columns.Add("strAddInfo", GetType(String))
        _tblSalesOrdersSUM.Columns.Add("dteJournalDate", GetType(Date))
        _tblSalesOrdersSUM.Columns.Add("decTotal", GetType(Decimal))
        _tblSalesOrdersSUM.Columns.Add("decOpenOrders", GetType(Decimal))
        _tblSalesOrdersSUM.Columns.Add("decInvoiced", GetType(Decimal))
        _tblSalesOrdersSUM.Columns.Add("decBalance", GetType(Decimal))
        Me.Tables.Add(_tblSalesOrdersSUM)
    End Sub

    Public ReadOnly Property tblSalesOrdersSUM As tblSalesOrdersSUMDataTable
        Get
            Return _tblSalesOrdersSUM
        End Get
    End Property
End Class
End Namespace
