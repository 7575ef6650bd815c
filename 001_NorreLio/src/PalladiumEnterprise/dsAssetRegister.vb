Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the asset register report (arAssetRegister): frmRptAssetRegister fills tblAssetRegister from
''' its query (the adapter adds the selected columns).
''' </summary>
Public Class dsAssetRegister
    Inherits System.Data.DataSet

    Private ReadOnly _tblAssetRegister As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAssetRegister"
        _tblAssetRegister = New System.Data.DataTable("tblAssetRegister")
        Me.Tables.Add(_tblAssetRegister)
    End Sub

    Public ReadOnly Property tblAssetRegister As System.Data.DataTable
        Get
            Return _tblAssetRegister
        End Get
    End Property
End Class
End Namespace
