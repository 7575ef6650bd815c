Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the asset class report (arAssetClass, crAssetClass): frmRptAssetClass fills tblAssets and
''' tblAssetClass from its queries (the adapter adds the selected columns).
''' </summary>
Public Class dsAssetClass
    Inherits System.Data.DataSet

    Private ReadOnly _tblAssets As System.Data.DataTable
    Private ReadOnly _tblAssetClass As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAssetClass"
        _tblAssets = New System.Data.DataTable("tblAssets")
        Me.Tables.Add(_tblAssets)
        _tblAssetClass = New System.Data.DataTable("tblAssetClass")
        Me.Tables.Add(_tblAssetClass)
    End Sub

    Public ReadOnly Property tblAssets As System.Data.DataTable
        Get
            Return _tblAssets
        End Get
    End Property

    Public ReadOnly Property tblAssetClass As System.Data.DataTable
        Get
            Return _tblAssetClass
        End Get
    End Property
End Class
End Namespace
