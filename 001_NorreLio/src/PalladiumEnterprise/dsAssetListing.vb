Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the asset listing by location (arAssetListing): table tblAssetByLocation, one row per
''' asset with its type, latest location and values; frmRptAssetListing fills it by column name.
''' </summary>
Public Class dsAssetListing
    Inherits System.Data.DataSet

    Private ReadOnly _tblAssetByLocation As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAssetListing"
        _tblAssetByLocation = New System.Data.DataTable("tblAssetByLocation")
        With _tblAssetByLocation.Columns
            .Add("strAssetType", GetType(String))
            .Add("strLocation", GetType(String))
            .Add("strAssetCode", GetType(String))
            .Add("strAssetDesc", GetType(String))
            .Add("decQuantity", GetType(Decimal))
            .Add("dteDepreciateFrom", GetType(Date))
            .Add("decPurchasePrice", GetType(Decimal))
            .Add("decInsuredValue", GetType(Decimal))
            .Add("decSalvageValue", GetType(Decimal))
            .Add("decReplacementValue", GetType(Decimal))
        End With
        Me.Tables.Add(_tblAssetByLocation)
    End Sub

    Public ReadOnly Property tblAssetByLocation As System.Data.DataTable
        Get
            Return _tblAssetByLocation
        End Get
    End Property
End Class
End Namespace
