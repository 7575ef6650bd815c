Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the asset efficiency report (arAssetEfficiency, arAssetEfficiencySR): frmRptAssetEfficiency
''' fills tblAssets and tblAssetEfficiency from its queries (the adapter adds the selected columns).
''' </summary>
Public Class dsAssetEfficiency
    Inherits System.Data.DataSet

    Private ReadOnly _tblAssets As System.Data.DataTable
    Private ReadOnly _tblAssetEfficiency As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAssetEfficiency"
        _tblAssets = New System.Data.DataTable("tblAssets")
        Me.Tables.Add(_tblAssets)
        _tblAssetEfficiency = New System.Data.DataTable("tblAssetEfficiency")
        Me.Tables.Add(_tblAssetEfficiency)
    End Sub

    Public ReadOnly Property tblAssets As System.Data.DataTable
        Get
            Return _tblAssets
        End Get
    End Property

    Public ReadOnly Property tblAssetEfficiency As System.Data.DataTable
        Get
            Return _tblAssetEfficiency
        End Get
    End Property
End Class
End Namespace
