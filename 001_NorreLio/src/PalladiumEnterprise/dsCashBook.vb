Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the cash book report (arCashBook): table tblCashBook, one row per journal line of
''' a bank account (and a balance-forward row per account). frmRptCashBook and ucRptCashBook fill
''' the columns by position; AmountExcl, which the report binds and no caller fills, is the amount
''' less its tax.
''' </summary>
Public Class dsCashBook
    Inherits System.Data.DataSet

    Private ReadOnly _tblCashBook As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCashBook"
        _tblCashBook = New System.Data.DataTable("tblCashBook")
        _tblCashBook.Columns.Add("Account", GetType(String))
        _tblCashBook.Columns.Add("Date", GetType(Date))
        _tblCashBook.Columns.Add("Comment", GetType(String))
        _tblCashBook.Columns.Add("Source", GetType(String))
        _tblCashBook.Columns.Add("Journal", GetType(Long))
        _tblCashBook.Columns.Add("Amount", GetType(Decimal))
        _tblCashBook.Columns.Add("DebitCredit", GetType(String))
        _tblCashBook.Columns.Add("Tax", GetType(Decimal))
        _tblCashBook.Columns.Add("EntryType", GetType(Integer))
        _tblCashBook.Columns.Add("AmountExcl", GetType(Decimal), "Amount - Tax")
        Me.Tables.Add(_tblCashBook)
    End Sub

    Public ReadOnly Property tblCashBook As System.Data.DataTable
        Get
            Return _tblCashBook
        End Get
    End Property
End Class
End Namespace
