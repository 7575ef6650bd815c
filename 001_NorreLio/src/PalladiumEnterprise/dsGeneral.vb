Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the general ledger reports (arGeneral, arGeneralF): table tblGeneral, one row per
''' balance forward or journal line, filled by index by frmRptGeneral and frmRptGLTransactions
''' (counter, account type, account, description, date, comment, source, journal, debits,
''' credits, amount); the foreign-currency report also binds DebitsF, CreditsF and Currency.
''' </summary>
Public Class dsGeneral
    Inherits System.Data.DataSet

    Private ReadOnly _tblGeneral As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsGeneral"
        _tblGeneral = New System.Data.DataTable("tblGeneral")
        _tblGeneral.Columns.Add("Counter", GetType(Integer))
        _tblGeneral.Columns.Add("AcctType", GetType(Integer))
        _tblGeneral.Columns.Add("Account", GetType(String))
        _tblGeneral.Columns.Add("Description", GetType(String))
        _tblGeneral.Columns.Add("Date", GetType(Date))
        _tblGeneral.Columns.Add("Comment", GetType(String))
        _tblGeneral.Columns.Add("Source", GetType(String))
        _tblGeneral.Columns.Add("Journal", GetType(Long))
        _tblGeneral.Columns.Add("Debits", GetType(Decimal))
        _tblGeneral.Columns.Add("Credits", GetType(Decimal))
        _tblGeneral.Columns.Add("Amount", GetType(Decimal))
        _tblGeneral.Columns.Add("DebitsF", GetType(Decimal))
        _tblGeneral.Columns.Add("CreditsF", GetType(Decimal))
        _tblGeneral.Columns.Add("Currency", GetType(String))
        Me.Tables.Add(_tblGeneral)
    End Sub

    Public ReadOnly Property tblGeneral As System.Data.DataTable
        Get
            Return _tblGeneral
        End Get
    End Property
End Class
End Namespace
