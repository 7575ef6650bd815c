Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the fixed-asset summary and detail reports (arAssetSummary, arAssetDetail, arAssetRep,
''' arAssetDepreciationSR): frmRptAssets and arAssetDetail fill each table from the query of the same name (the
''' adapter adds the selected columns); tblCoOptsN holds the five depreciation method names.
''' </summary>
Public Class dsAssets
    Inherits System.Data.DataSet

    Private ReadOnly _tblAssets As System.Data.DataTable
    Private ReadOnly _tblAssetRepairs As System.Data.DataTable
    Private ReadOnly _tblDepreciationHistory As System.Data.DataTable
    Private ReadOnly _tblCoOptsN As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAssets"
        _tblAssets = New System.Data.DataTable("tblAssets")
        Me.Tables.Add(_tblAssets)
        _tblAssetRepairs = New System.Data.DataTable("tblAssetRepairs")
        Me.Tables.Add(_tblAssetRepairs)
        _tblDepreciationHistory = New System.Data.DataTable("tblDepreciationHistory")
        Me.Tables.Add(_tblDepreciationHistory)
        _tblCoOptsN = New System.Data.DataTable("tblCoOptsN")
        Me.Tables.Add(_tblCoOptsN)
    End Sub

    Public ReadOnly Property tblAssets As System.Data.DataTable
        Get
            Return _tblAssets
        End Get
    End Property

    Public ReadOnly Property tblAssetRepairs As System.Data.DataTable
        Get
            Return _tblAssetRepairs
        End Get
    End Property

    Public ReadOnly Property tblDepreciationHistory As System.Data.DataTable
        Get
            Return _tblDepreciationHistory
        End Get
    End Property

    Public ReadOnly Property tblCoOptsN As System.Data.DataTable
        Get
            Return _tblCoOptsN
        End Get
    End Property
End Class
End Namespace
