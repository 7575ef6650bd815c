Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the departmental general ledger (arGeneralDept): table tblGeneral, one row per
''' balance forward or journal line of a department, filled by index by frmRptGeneralDpt and
''' ucRptGLGeneralDpt (counter, account type, account, description, date, comment, source, journal,
''' debits, credits, amount), as dsGeneral's; tblSubAcctDetails holds the sub-account segments the
''' segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsGeneralDept
    Inherits System.Data.DataSet

    Private ReadOnly _tblGeneral As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsGeneralDept"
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
        Me.Tables.Add(_tblGeneral)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblGeneral As System.Data.DataTable
        Get
            Return _tblGeneral
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
