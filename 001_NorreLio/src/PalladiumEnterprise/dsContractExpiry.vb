Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the contract expiry report (arContractExpiry): table tblContractExpiry, one row per
''' contract filled by name by ucRptContractExpiryReport (the dates as short date text, empty when
''' the contract has none).
''' </summary>
Public Class dsContractExpiry
    Inherits System.Data.DataSet

    Private ReadOnly _tblContractExpiry As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsContractExpiry"
        _tblContractExpiry = New System.Data.DataTable("tblContractExpiry")
        With _tblContractExpiry.Columns
            .Add("ContractType", GetType(String))
            .Add("ContractNumber", GetType(String))
            .Add("CustomerNumber", GetType(String))
            .Add("CustomerName", GetType(String))
            .Add("Reference", GetType(String))
            .Add("ContractExpiryDate", GetType(String))
            .Add("LastInvoiceDate", GetType(String))
            .Add("PriceExcl", GetType(Decimal))
            .Add("TAX", GetType(Decimal))
            .Add("PriceIncl", GetType(Decimal))
        End With
        Me.Tables.Add(_tblContractExpiry)
    End Sub

    Public ReadOnly Property tblContractExpiry As System.Data.DataTable
        Get
            Return _tblContractExpiry
        End Get
    End Property
End Class
End Namespace
