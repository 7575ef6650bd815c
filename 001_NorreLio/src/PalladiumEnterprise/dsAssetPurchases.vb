Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the asset purchases report (arAssetPurchases): table tblAssets, one row per asset bought
''' in the period with its type, vendor, serial number and values; frmRptAssetPurchases fills it by
''' column name.
''' </summary>
Public Class dsAssetPurchases
    Inherits System.Data.DataSet

    Private ReadOnly _tblAssets As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAssetPurchases"
        _tblAssets = New System.Data.DataTable("tblAssets")
        With _tblAssets.Columns
            .Add("strAssetType", GetType(String))
            .Add("strAssetCode", GetType(String))
            .Add("strAssetDesc", GetType(String))
            .Add("decQuantity", GetType(Decimal))
            .Add("dtePurchaseDate", GetType(Date))
            .Add("decPurchasePrice", GetType(Decimal))
            .Add("decInsuredValue", GetType(Decimal))
            .Add("decReplacementValue", GetType(Decimal))
            .Add("strVendDesc", GetType(String))
            .Add("strSerialNumber", GetType(String))
        End With
        Me.Tables.Add(_tblAssets)
    End Sub

    Public ReadOnly Property tblAssets As System.Data.DataTable
        Get
            Return _tblAssets
        End Get
    End Property
End Class
End Namespace
