Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the account sets list (arListAcctSets): table tblAcctSets, one row per account set
''' with its kind (service, buyout or inventory), whether it is inactive, and its asset, revenue,
''' expense and variance accounts with their descriptions.
''' </summary>
Public Class dsListAcctSets
    Inherits System.Data.DataSet

    Private ReadOnly _tblAcctSets As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListAcctSets"
        _tblAcctSets = New System.Data.DataTable("tblAcctSets")
        With _tblAcctSets.Columns
            .Add("AccountSet", GetType(String))
            .Add("Description", GetType(String))
            .Add("IsService", GetType(Boolean))
            .Add("IsBuyout", GetType(Boolean))
            .Add("Inactive", GetType(Boolean))
            .Add("AssetAcct", GetType(String))
            .Add("AssetDesc", GetType(String))
            .Add("RevenueAcct", GetType(String))
            .Add("RevenueDesc", GetType(String))
            .Add("ExpenseAcct", GetType(String))
            .Add("ExpenseDesc", GetType(String))
            .Add("VarianceAcct", GetType(String))
            .Add("VarianceDesc", GetType(String))
        End With
        Me.Tables.Add(_tblAcctSets)
    End Sub

    Public ReadOnly Property tblAcctSets As System.Data.DataTable
        Get
            Return _tblAcctSets
        End Get
    End Property
End Class
End Namespace
