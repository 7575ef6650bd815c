Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the asset disposals report (arAssetDisposals): table tblAssets with the columns the report
''' binds; frmRptAssetDisposals fills it from tblAssets (the adapter adds the other selected columns) and
''' sets each asset's accumulated depreciation.
''' </summary>
Public Class dsAssetDisposals
    Inherits System.Data.DataSet

    Private ReadOnly _tblAssets As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAssetDisposals"
        _tblAssets = New System.Data.DataTable("tblAssets")
        _tblAssets.Columns.Add("strAssetType", GetType(String))
        _tblAssets.Columns.Add("strAssetCode", GetType(String))
        _tblAssets.Columns.Add("strAssetDesc", GetType(String))
        _tblAssets.Columns.Add("decQuantity", GetType(Decimal))
        _tblAssets.Columns.Add("decPurchasePrice", GetType(Decimal))
        _tblAssets.Columns.Add("strDisposalDesc", GetType(String))
        _tblAssets.Columns.Add("decDisposalAmount", GetType(Decimal))
        _tblAssets.Columns.Add("decProfit", GetType(Decimal))
        _tblAssets.Columns.Add("decAccumulatedDepreciation", GetType(Decimal))
        Me.Tables.Add(_tblAssets)
    End Sub

    Public ReadOnly Property tblAssets As System.Data.DataTable
        Get
            Return _tblAssets
        End Get
    End Property
End Class
End Namespace
