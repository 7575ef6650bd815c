Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the work centre transfer report (crManWCTransfer): frmRptManWCTransfer fills the jobs and
''' their transfers from its queries (the adapter adds the selected columns).
''' </summary>
Public Class dsManWCTransfer
    Inherits System.Data.DataSet

    Private ReadOnly _tblManJob As System.Data.DataTable
    Private ReadOnly _tblManJobTransfer As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManWCTransfer"
        _tblManJob = New System.Data.DataTable("tblManJob")
        Me.Tables.Add(_tblManJob)
        _tblManJobTransfer = New System.Data.DataTable("tblManJobTransfer")
        Me.Tables.Add(_tblManJobTransfer)
    End Sub

    Public ReadOnly Property tblManJob As System.Data.DataTable
        Get
            Return _tblManJob
        End Get
    End Property

    Public ReadOnly Property tblManJobTransfer As System.Data.DataTable
        Get
            Return _tblManJobTransfer
        End Get
    End Property
End Class
End Namespace
