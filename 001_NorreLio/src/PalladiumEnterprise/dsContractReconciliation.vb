Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the contract reconciliation report (arContractReconciliation): table
''' tblContractReconciliation, one row per contract item filled by name by
''' ucRptContractReconciliation, with the amount billed excluding tax in each of the two periods.
''' </summary>
Public Class dsContractReconciliation
    Inherits System.Data.DataSet

    Private ReadOnly _tblContractReconciliation As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsContractReconciliation"
        _tblContractReconciliation = New System.Data.DataTable("tblContractReconciliation")
        With _tblContractReconciliation.Columns
            .Add("ContractType", GetType(String))
            .Add("ContractNumber", GetType(String))
            .Add("CustomerNumber", GetType(String))
            .Add("CustomerName", GetType(String))
            .Add("Reference", GetType(String))
            .Add("ItemCode", GetType(String))
            .Add("ItemDescription", GetType(String))
            .Add("ItemDetails", GetType(String))
            .Add("PriceExclPeriod1", GetType(Decimal))
            .Add("PriceExclPeriod2", GetType(Decimal))
        End With
        Me.Tables.Add(_tblContractReconciliation)
    End Sub

    Public ReadOnly Property tblContractReconciliation As System.Data.DataTable
        Get
            Return _tblContractReconciliation
        End Get
    End Property
End Class
End Namespace
