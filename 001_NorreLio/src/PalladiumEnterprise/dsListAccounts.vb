Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the chart of accounts report (arListAccounts): table tblAccounts with the fields
''' the report binds and groups on; frmRptListAccounts fills it from tblAccounts or tblAccountsLY.
''' </summary>
Public Class dsListAccounts
    Inherits System.Data.DataSet

    Private ReadOnly _tblAccounts As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListAccounts"
        _tblAccounts = New System.Data.DataTable("tblAccounts")
        _tblAccounts.Columns.Add("intGLNumber", GetType(String))
        _tblAccounts.Columns.Add("strDesc", GetType(String))
        _tblAccounts.Columns.Add("intAccType", GetType(Integer))
        _tblAccounts.Columns.Add("intAccClass", GetType(Integer))
        _tblAccounts.Columns.Add("bitBank", GetType(Boolean))
        _tblAccounts.Columns.Add("bitRecon", GetType(Boolean))
        _tblAccounts.Columns.Add("bitInventory", GetType(Boolean))
        _tblAccounts.Columns.Add("bitIsLinkedAccount", GetType(Boolean))
        Me.Tables.Add(_tblAccounts)
    End Sub

    Public ReadOnly Property tblAccounts As System.Data.DataTable
        Get
            Return _tblAccounts
        End Get
    End Property
End Class
End Namespace
