Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the mini income statement (arIncomeMini): table tblIncomeMini, one row per revenue
''' or expense account filled by position by frmRptIncomeMini and ucRptIncomeMini (account number
''' and description, type, group code, balance, class name and id, sub-account total flag and
''' balance; ucRptIncomeMini also the account number again for its drill-down);
''' tblSubAcctDetails holds the sub-account segments the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsIncomeMini
    Inherits System.Data.DataSet

    Private ReadOnly _tblIncomeMini As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsIncomeMini"
        _tblIncomeMini = New System.Data.DataTable("tblIncomeMini")
        With _tblIncomeMini.Columns
            .Add("GLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("SubAccTotal", GetType(Integer))
            .Add("SubAccBalance", GetType(Decimal))
            .Add("GLNumber2", GetType(String))
        End With
        Me.Tables.Add(_tblIncomeMini)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblIncomeMini As System.Data.DataTable
        Get
            Return _tblIncomeMini
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
